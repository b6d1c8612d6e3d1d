''' <summary>
''' Window that shows the promotional text and browser content.
''' </summary>
Public Class werbung

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

End Class
