<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form5))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ManualBackupCheckBox = New System.Windows.Forms.CheckBox()
        Me.AutomaticBackupCheckBox = New System.Windows.Forms.CheckBox()
        Me.RestoreCheckBox = New System.Windows.Forms.CheckBox()
        Me.ManualDescriptionLabel = New System.Windows.Forms.Label()
        Me.AutomaticDescriptionLabel = New System.Windows.Forms.Label()
        Me.RestoreDescriptionLabel = New System.Windows.Forms.Label()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.AutoCleanupCheckBox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(406, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Speicherort für Datensicherung festlegen"
        '
        'ManualBackupCheckBox
        '
        Me.ManualBackupCheckBox.AutoSize = True
        Me.ManualBackupCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ManualBackupCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ManualBackupCheckBox.Location = New System.Drawing.Point(18, 76)
        Me.ManualBackupCheckBox.Name = "CheckBox1"
        Me.ManualBackupCheckBox.Size = New System.Drawing.Size(796, 44)
        Me.ManualBackupCheckBox.TabIndex = 4
        Me.ManualBackupCheckBox.Text = "Lokaler Ordner auf der Festplatte oder auf einem extern angeschlossenen Speirchere" & _
    "rät"
        Me.ManualBackupCheckBox.UseVisualStyleBackColor = False
        '
        'AutomaticBackupCheckBox
        '
        Me.AutomaticBackupCheckBox.AutoSize = True
        Me.AutomaticBackupCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.AutomaticBackupCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutomaticBackupCheckBox.Location = New System.Drawing.Point(18, 198)
        Me.AutomaticBackupCheckBox.Name = "CheckBox2"
        Me.AutomaticBackupCheckBox.Size = New System.Drawing.Size(718, 24)
        Me.AutomaticBackupCheckBox.TabIndex = 5
        Me.AutomaticBackupCheckBox.Text = "Datensicherung auf einen FTP Server durchführen"
        Me.AutomaticBackupCheckBox.UseVisualStyleBackColor = False
        '
        'RestoreCheckBox
        '
        Me.RestoreCheckBox.AutoSize = True
        Me.RestoreCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.RestoreCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RestoreCheckBox.Location = New System.Drawing.Point(18, 289)
        Me.RestoreCheckBox.Name = "CheckBox3"
        Me.RestoreCheckBox.Size = New System.Drawing.Size(643, 24)
        Me.RestoreCheckBox.TabIndex = 6
        Me.RestoreCheckBox.Text = "Datensicherung über Ixtadex OnlineServer durchführen"
        Me.RestoreCheckBox.UseVisualStyleBackColor = False
        '
        'ManualDescriptionLabel
        '
        Me.ManualDescriptionLabel.AutoSize = True
        Me.ManualDescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.ManualDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ManualDescriptionLabel.Location = New System.Drawing.Point(40, 123)
        Me.ManualDescriptionLabel.Name = "Label2"
        Me.ManualDescriptionLabel.Size = New System.Drawing.Size(663, 48)
        Me.ManualDescriptionLabel.TabIndex = 7
        Me.ManualDescriptionLabel.Text = resources.GetString("Label2.Text")
        '
        'AutomaticDescriptionLabel
        '
        Me.AutomaticDescriptionLabel.AutoSize = True
        Me.AutomaticDescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.AutomaticDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutomaticDescriptionLabel.Location = New System.Drawing.Point(40, 225)
        Me.AutomaticDescriptionLabel.Name = "Label3"
        Me.AutomaticDescriptionLabel.Size = New System.Drawing.Size(639, 48)
        Me.AutomaticDescriptionLabel.TabIndex = 8
        Me.AutomaticDescriptionLabel.Text = resources.GetString("Label3.Text")
        '
        'RestoreDescriptionLabel
        '
        Me.RestoreDescriptionLabel.AutoSize = True
        Me.RestoreDescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.RestoreDescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RestoreDescriptionLabel.Location = New System.Drawing.Point(40, 316)
        Me.RestoreDescriptionLabel.Name = "Label4"
        Me.RestoreDescriptionLabel.Size = New System.Drawing.Size(671, 64)
        Me.RestoreDescriptionLabel.TabIndex = 9
        Me.RestoreDescriptionLabel.Text = resources.GetString("Label4.Text")
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Enabled = False
        Me.ConfirmButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmButton.Location = New System.Drawing.Point(608, 411)
        Me.ConfirmButton.Name = "Button1"
        Me.ConfirmButton.Size = New System.Drawing.Size(127, 23)
        Me.ConfirmButton.TabIndex = 10
        Me.ConfirmButton.Text = "Programmstart"
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'AutoCleanupCheckBox
        '
        Me.AutoCleanupCheckBox.AutoSize = True
        Me.AutoCleanupCheckBox.Location = New System.Drawing.Point(18, 437)
        Me.AutoCleanupCheckBox.Name = "CheckBox4"
        Me.AutoCleanupCheckBox.Size = New System.Drawing.Size(232, 17)
        Me.AutoCleanupCheckBox.TabIndex = 143
        Me.AutoCleanupCheckBox.Text = "Beim Windowsstart automatisch starten"
        Me.AutoCleanupCheckBox.UseVisualStyleBackColor = True
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(833, 458)
        Me.Controls.Add(Me.AutoCleanupCheckBox)
        Me.Controls.Add(Me.ConfirmButton)
        Me.Controls.Add(Me.RestoreDescriptionLabel)
        Me.Controls.Add(Me.AutomaticDescriptionLabel)
        Me.Controls.Add(Me.ManualDescriptionLabel)
        Me.Controls.Add(Me.RestoreCheckBox)
        Me.Controls.Add(Me.AutomaticBackupCheckBox)
        Me.Controls.Add(Me.ManualBackupCheckBox)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Speicherort festlegen"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ManualBackupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AutomaticBackupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RestoreCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ManualDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents AutomaticDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents RestoreDescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents AutoCleanupCheckBox As System.Windows.Forms.CheckBox
End Class
