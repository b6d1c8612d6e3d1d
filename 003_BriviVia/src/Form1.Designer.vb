<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fswdropbox = New System.IO.FileSystemWatcher()
        Me.fswlokal = New System.IO.FileSystemWatcher()
        Me.fswftp = New System.IO.FileSystemWatcher()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.fswverz2db = New System.IO.FileSystemWatcher()
        Me.fswordnergroesse = New System.IO.FileSystemWatcher()
        Me.bgwordnergroesse = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.fswverz2db2 = New System.IO.FileSystemWatcher()
        Me.fswcloudme = New System.IO.FileSystemWatcher()
        Me.fswtonline = New System.IO.FileSystemWatcher()
        Me.fswstrato = New System.IO.FileSystemWatcher()
        Me.fsweunde = New System.IO.FileSystemWatcher()
        Me.fswverschiedene1 = New System.IO.FileSystemWatcher()
        Me.fswverschiedene2 = New System.IO.FileSystemWatcher()
        Me.fsweigener = New System.IO.FileSystemWatcher()
        CType(Me.fswdropbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswlokal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswftp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswverz2db, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswordnergroesse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswverz2db2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswcloudme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswtonline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswstrato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fsweunde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswverschiedene1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fswverschiedene2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fsweigener, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fswdropbox
        '
        Me.fswdropbox.EnableRaisingEvents = True
        Me.fswdropbox.Filter = "fswDROPBOX.txt"
        Me.fswdropbox.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswdropbox.SynchronizingObject = Me
        '
        'fswlokal
        '
        Me.fswlokal.EnableRaisingEvents = True
        Me.fswlokal.Filter = "fswLOKAL.txt"
        Me.fswlokal.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswlokal.SynchronizingObject = Me
        '
        'fswftp
        '
        Me.fswftp.EnableRaisingEvents = True
        Me.fswftp.Filter = "fswFTP.txt"
        Me.fswftp.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswftp.SynchronizingObject = Me
        '
        'fswverz2db
        '
        Me.fswverz2db.EnableRaisingEvents = True
        Me.fswverz2db.Filter = "fswverz2db.txt"
        Me.fswverz2db.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswverz2db.SynchronizingObject = Me
        '
        'fswordnergroesse
        '
        Me.fswordnergroesse.EnableRaisingEvents = True
        Me.fswordnergroesse.Filter = "fswordnergroesse.txt"
        Me.fswordnergroesse.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswordnergroesse.SynchronizingObject = Me
        '
        'bgwordnergroesse
        '
        Me.bgwordnergroesse.WorkerSupportsCancellation = True
        '
        'fswverz2db2
        '
        Me.fswverz2db2.EnableRaisingEvents = True
        Me.fswverz2db2.Filter = "fswverz2db2.txt"
        Me.fswverz2db2.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswverz2db2.SynchronizingObject = Me
        '
        'fswcloudme
        '
        Me.fswcloudme.EnableRaisingEvents = True
        Me.fswcloudme.Filter = "fswCloudMe.txt"
        Me.fswcloudme.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswcloudme.SynchronizingObject = Me
        '
        'fswtonline
        '
        Me.fswtonline.EnableRaisingEvents = True
        Me.fswtonline.Filter = "fswTOnline.txt"
        Me.fswtonline.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswtonline.SynchronizingObject = Me
        '
        'fswstrato
        '
        Me.fswstrato.EnableRaisingEvents = True
        Me.fswstrato.Filter = "fswStrato.txt"
        Me.fswstrato.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswstrato.SynchronizingObject = Me
        '
        'fsweunde
        '
        Me.fsweunde.EnableRaisingEvents = True
        Me.fsweunde.Filter = "fswEuro.txt"
        Me.fsweunde.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fsweunde.SynchronizingObject = Me
        '
        'fswverschiedene1
        '
        Me.fswverschiedene1.EnableRaisingEvents = True
        Me.fswverschiedene1.Filter = "fswVerschiedene1.txt"
        Me.fswverschiedene1.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswverschiedene1.SynchronizingObject = Me
        '
        'fswverschiedene2
        '
        Me.fswverschiedene2.EnableRaisingEvents = True
        Me.fswverschiedene2.Filter = "fswVerschiedene2.txt"
        Me.fswverschiedene2.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fswverschiedene2.SynchronizingObject = Me
        '
        'fsweigener
        '
        Me.fsweigener.EnableRaisingEvents = True
        Me.fsweigener.Filter = "fswEigene.txt"
        Me.fsweigener.NotifyFilter = System.IO.NotifyFilters.LastWrite
        Me.fsweigener.SynchronizingObject = Me
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(10, 10)
        Me.ControlBox = False
        Me.Enabled = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Form1"
        Me.TransparencyKey = System.Drawing.SystemColors.Control
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.fswdropbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswlokal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswftp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswverz2db, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswordnergroesse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswverz2db2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswcloudme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswtonline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswstrato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fsweunde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswverschiedene1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fswverschiedene2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fsweigener, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fswdropbox As System.IO.FileSystemWatcher
    Friend WithEvents fswlokal As System.IO.FileSystemWatcher
    Friend WithEvents fswftp As System.IO.FileSystemWatcher
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents fswverz2db As System.IO.FileSystemWatcher
    Friend WithEvents fswordnergroesse As System.IO.FileSystemWatcher
    Friend WithEvents bgwordnergroesse As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents fswverz2db2 As System.IO.FileSystemWatcher
    Friend WithEvents fswcloudme As System.IO.FileSystemWatcher
    Friend WithEvents fswtonline As System.IO.FileSystemWatcher
    Friend WithEvents fswstrato As System.IO.FileSystemWatcher
    Friend WithEvents fsweunde As System.IO.FileSystemWatcher
    Friend WithEvents fswverschiedene1 As System.IO.FileSystemWatcher
    Friend WithEvents fswverschiedene2 As System.IO.FileSystemWatcher
    Friend WithEvents fsweigener As System.IO.FileSystemWatcher
End Class
