''' <summary>
''' A form whose button sets the lblstop label to 1, then hides the form without closing it.
''' </summary>
Public Class Form4
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The integer 1 is implicitly converted to the label text "1".
        Me.lblstop.Text = 1

        Me.Hide()

    End Sub

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
