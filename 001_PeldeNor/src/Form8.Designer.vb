<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form8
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form8))
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.InfoGroupBox = New System.Windows.Forms.GroupBox()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.SubtitleLabel = New System.Windows.Forms.Label()
        Me.PathListBox = New System.Windows.Forms.ListBox()
        Me.PathContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupOptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.LastRunLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.EnableBackupCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BackupButton = New System.Windows.Forms.Button()
        Me.ArchiveGroupBox = New System.Windows.Forms.GroupBox()
        Me.cbinkrementell = New System.Windows.Forms.CheckBox()
        Me.ZipCheckBox = New System.Windows.Forms.CheckBox()
        Me.SecurityGroupBox = New System.Windows.Forms.GroupBox()
        Me.KeyModeLabel = New System.Windows.Forms.Label()
        Me.HashNoteLabel = New System.Windows.Forms.Label()
        Me.Rc2CheckBox = New System.Windows.Forms.CheckBox()
        Me.TripleDesCheckBox = New System.Windows.Forms.CheckBox()
        Me.DesCheckBox = New System.Windows.Forms.CheckBox()
        Me.AlgorithmLabel = New System.Windows.Forms.Label()
        Me.RijndaelCheckBox = New System.Windows.Forms.CheckBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.InfoGroupBox.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PathContextMenu.SuspendLayout()
        Me.BackupOptionsGroupBox.SuspendLayout()
        Me.ArchiveGroupBox.SuspendLayout()
        Me.SecurityGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(42, 19)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(693, 40)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Verzeichnisse"
        '
        'InfoGroupBox
        '
        Me.InfoGroupBox.Controls.Add(Me.HeaderLabel)
        Me.InfoGroupBox.Controls.Add(Me.LogoPictureBox)
        Me.InfoGroupBox.Controls.Add(Me.DescriptionLabel)
        Me.InfoGroupBox.Controls.Add(Me.SubtitleLabel)
        Me.InfoGroupBox.Controls.Add(Me.PathListBox)
        Me.InfoGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoGroupBox.Location = New System.Drawing.Point(46, 98)
        Me.InfoGroupBox.Name = "InfoGroupBox"
        Me.InfoGroupBox.Size = New System.Drawing.Size(735, 194)
        Me.InfoGroupBox.TabIndex = 64
        Me.InfoGroupBox.TabStop = False
        Me.InfoGroupBox.Text = "Verzeichnisse Bearbeiten"
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Location = New System.Drawing.Point(144, 45)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(174, 16)
        Me.HeaderLabel.TabIndex = 5
        Me.HeaderLabel.Text = "Bearbeitungsbereich"
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.LogoPictureBox.Location = New System.Drawing.Point(21, 60)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(105, 110)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 2
        Me.LogoPictureBox.TabStop = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(144, 164)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(503, 13)
        Me.DescriptionLabel.TabIndex = 6
        Me.DescriptionLabel.Text = "Zusätzliche Verzeichnisse können durch klicken mit der rechten Maustaste Gelösche" & _
            "t werden."
        '
        'SubtitleLabel
        '
        Me.SubtitleLabel.AutoSize = True
        Me.SubtitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubtitleLabel.Location = New System.Drawing.Point(32, 18)
        Me.SubtitleLabel.Name = "SubtitleLabel"
        Me.SubtitleLabel.Size = New System.Drawing.Size(425, 15)
        Me.SubtitleLabel.TabIndex = 3
        Me.SubtitleLabel.Text = "Hier können Sie eine Liste mit allen Pfaden, die gesichert werden sollen, bearbeit" & _
            "en."
        '
        'PathListBox
        '
        Me.PathListBox.ContextMenuStrip = Me.PathContextMenu
        Me.PathListBox.FormattingEnabled = True
        Me.PathListBox.ItemHeight = 16
        Me.PathListBox.Location = New System.Drawing.Point(147, 61)
        Me.PathListBox.Name = "PathListBox"
        Me.PathListBox.Size = New System.Drawing.Size(571, 100)
        Me.PathListBox.TabIndex = 4
        '
        'PathContextMenu
        '
        Me.PathContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteMenuItem})
        Me.PathContextMenu.Name = "PathContextMenu"
        Me.PathContextMenu.Size = New System.Drawing.Size(116, 26)
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "DeleteMenuItem"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.DeleteMenuItem.Text = "Löschen"
        '
        'BackupOptionsGroupBox
        '
        Me.BackupOptionsGroupBox.Controls.Add(Me.LastRunLabel)
        Me.BackupOptionsGroupBox.Controls.Add(Me.Label6)
        Me.BackupOptionsGroupBox.Controls.Add(Me.EnableBackupCheckBox)
        Me.BackupOptionsGroupBox.Controls.Add(Me.Label2)
        Me.BackupOptionsGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupOptionsGroupBox.Location = New System.Drawing.Point(46, 298)
        Me.BackupOptionsGroupBox.Name = "BackupOptionsGroupBox"
        Me.BackupOptionsGroupBox.Size = New System.Drawing.Size(735, 96)
        Me.BackupOptionsGroupBox.TabIndex = 66
        Me.BackupOptionsGroupBox.TabStop = False
        Me.BackupOptionsGroupBox.Text = "Automatische Sicherung"
        '
        'LastRunLabel
        '
        Me.LastRunLabel.AutoSize = True
        Me.LastRunLabel.Location = New System.Drawing.Point(119, 76)
        Me.LastRunLabel.Name = "LastRunLabel"
        Me.LastRunLabel.Size = New System.Drawing.Size(38, 16)
        Me.LastRunLabel.TabIndex = 3
        Me.LastRunLabel.Text = "Uhr."
        Me.LastRunLabel.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(47, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Täglich um"
        Me.Label6.Visible = False
        '
        'EnableBackupCheckBox
        '
        Me.EnableBackupCheckBox.AutoSize = True
        Me.EnableBackupCheckBox.Location = New System.Drawing.Point(21, 48)
        Me.EnableBackupCheckBox.Name = "EnableBackupCheckBox"
        Me.EnableBackupCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.EnableBackupCheckBox.TabIndex = 1
        Me.EnableBackupCheckBox.UseVisualStyleBackColor = True
        Me.EnableBackupCheckBox.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(369, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Dieser Online Sicherungs Dienst befindet sich gerade im Alpha Stadium!"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(56, 621)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(650, 16)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "Unterstützen Sie diese Projekt. Dies ist nur durch Ihre Geld Hilfe möglich. Überwe" & _
            "isen Sie einfach irgend einen Betrag.(PayPal Donnate)"
        Me.Label8.Visible = False
        '
        'BackupButton
        '
        Me.BackupButton.Enabled = False
        Me.BackupButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupButton.Location = New System.Drawing.Point(469, 651)
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Size = New System.Drawing.Size(312, 30)
        Me.BackupButton.TabIndex = 68
        Me.BackupButton.Text = "Einstellungen speichern und schließen."
        Me.BackupButton.UseVisualStyleBackColor = True
        '
        'ArchiveGroupBox
        '
        Me.ArchiveGroupBox.Controls.Add(Me.cbinkrementell)
        Me.ArchiveGroupBox.Controls.Add(Me.ZipCheckBox)
        Me.ArchiveGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ArchiveGroupBox.Location = New System.Drawing.Point(46, 537)
        Me.ArchiveGroupBox.Name = "ArchiveGroupBox"
        Me.ArchiveGroupBox.Size = New System.Drawing.Size(735, 64)
        Me.ArchiveGroupBox.TabIndex = 70
        Me.ArchiveGroupBox.TabStop = False
        Me.ArchiveGroupBox.Text = "Backup"
        '
        'cbinkrementell
        '
        Me.cbinkrementell.AutoSize = True
        Me.cbinkrementell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbinkrementell.Location = New System.Drawing.Point(416, 29)
        Me.cbinkrementell.Name = "cbinkrementell"
        Me.cbinkrementell.Size = New System.Drawing.Size(234, 17)
        Me.cbinkrementell.TabIndex = 1
        Me.cbinkrementell.Text = "Backup immer als Zip Archiv speichern."
        Me.cbinkrementell.UseVisualStyleBackColor = True
        '
        'ZipCheckBox
        '
        Me.ZipCheckBox.AutoSize = True
        Me.ZipCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZipCheckBox.Location = New System.Drawing.Point(15, 29)
        Me.ZipCheckBox.Name = "ZipCheckBox"
        Me.ZipCheckBox.Size = New System.Drawing.Size(369, 17)
        Me.ZipCheckBox.TabIndex = 0
        Me.ZipCheckBox.Text = "Inkrementelles Backup (Nur Änderungen und neue Daten sichern)"
        Me.ZipCheckBox.UseVisualStyleBackColor = True
        '
        'SecurityGroupBox
        '
        Me.SecurityGroupBox.Controls.Add(Me.KeyModeLabel)
        Me.SecurityGroupBox.Controls.Add(Me.HashNoteLabel)
        Me.SecurityGroupBox.Controls.Add(Me.Rc2CheckBox)
        Me.SecurityGroupBox.Controls.Add(Me.TripleDesCheckBox)
        Me.SecurityGroupBox.Controls.Add(Me.DesCheckBox)
        Me.SecurityGroupBox.Controls.Add(Me.AlgorithmLabel)
        Me.SecurityGroupBox.Controls.Add(Me.RijndaelCheckBox)
        Me.SecurityGroupBox.Controls.Add(Me.PasswordTextBox)
        Me.SecurityGroupBox.Controls.Add(Me.PasswordLabel)
        Me.SecurityGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecurityGroupBox.Location = New System.Drawing.Point(46, 411)
        Me.SecurityGroupBox.Name = "SecurityGroupBox"
        Me.SecurityGroupBox.Size = New System.Drawing.Size(735, 120)
        Me.SecurityGroupBox.TabIndex = 69
        Me.SecurityGroupBox.TabStop = False
        Me.SecurityGroupBox.Text = "Verschlüsselung"
        '
        'KeyModeLabel
        '
        Me.KeyModeLabel.AutoSize = True
        Me.KeyModeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyModeLabel.Location = New System.Drawing.Point(30, 99)
        Me.KeyModeLabel.Name = "KeyModeLabel"
        Me.KeyModeLabel.Size = New System.Drawing.Size(55, 13)
        Me.KeyModeLabel.TabIndex = 11
        Me.KeyModeLabel.Text = "Pro Jahre."
        '
        'HashNoteLabel
        '
        Me.HashNoteLabel.AutoSize = True
        Me.HashNoteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HashNoteLabel.Location = New System.Drawing.Point(576, 32)
        Me.HashNoteLabel.Name = "HashNoteLabel"
        Me.HashNoteLabel.Size = New System.Drawing.Size(84, 12)
        Me.HashNoteLabel.TabIndex = 10
        Me.HashNoteLabel.Text = "(AES-256 Bit)"
        '
        'Rc2CheckBox
        '
        Me.Rc2CheckBox.AutoSize = True
        Me.Rc2CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rc2CheckBox.Location = New System.Drawing.Point(387, 86)
        Me.Rc2CheckBox.Name = "Rc2CheckBox"
        Me.Rc2CheckBox.Size = New System.Drawing.Size(85, 17)
        Me.Rc2CheckBox.TabIndex = 9
        Me.Rc2CheckBox.Text = "ARCFOUR2"
        Me.Rc2CheckBox.UseVisualStyleBackColor = True
        '
        'TripleDesCheckBox
        '
        Me.TripleDesCheckBox.AutoSize = True
        Me.TripleDesCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TripleDesCheckBox.Location = New System.Drawing.Point(271, 86)
        Me.TripleDesCheckBox.Name = "TripleDesCheckBox"
        Me.TripleDesCheckBox.Size = New System.Drawing.Size(92, 17)
        Me.TripleDesCheckBox.TabIndex = 8
        Me.TripleDesCheckBox.Text = "Triple-DES"
        Me.TripleDesCheckBox.UseVisualStyleBackColor = True
        '
        'DesCheckBox
        '
        Me.DesCheckBox.AutoSize = True
        Me.DesCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesCheckBox.Location = New System.Drawing.Point(167, 86)
        Me.DesCheckBox.Name = "DesCheckBox"
        Me.DesCheckBox.Size = New System.Drawing.Size(80, 17)
        Me.DesCheckBox.TabIndex = 7
        Me.DesCheckBox.Text = "Rijndael"
        Me.DesCheckBox.UseVisualStyleBackColor = True
        '
        'AlgorithmLabel
        '
        Me.AlgorithmLabel.AutoSize = True
        Me.AlgorithmLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlgorithmLabel.Location = New System.Drawing.Point(12, 70)
        Me.AlgorithmLabel.Name = "AlgorithmLabel"
        Me.AlgorithmLabel.Size = New System.Drawing.Size(64, 13)
        Me.AlgorithmLabel.TabIndex = 6
        Me.AlgorithmLabel.Text = "Algorithmus"
        '
        'RijndaelCheckBox
        '
        Me.RijndaelCheckBox.AutoSize = True
        Me.RijndaelCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RijndaelCheckBox.Location = New System.Drawing.Point(15, 86)
        Me.RijndaelCheckBox.Name = "RijndaelCheckBox"
        Me.RijndaelCheckBox.Size = New System.Drawing.Size(140, 17)
        Me.RijndaelCheckBox.TabIndex = 5
        Me.RijndaelCheckBox.Text = "Rijndael AES (default)"
        Me.RijndaelCheckBox.UseVisualStyleBackColor = True
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordTextBox.Location = New System.Drawing.Point(77, 28)
        Me.PasswordTextBox.MaxLength = 255
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(499, 20)
        Me.PasswordTextBox.TabIndex = 4
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordLabel.Location = New System.Drawing.Point(12, 31)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.PasswordLabel.TabIndex = 3
        Me.PasswordLabel.Text = "Passwort"
        '
        'Form8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(823, 709)
        Me.Controls.Add(Me.ArchiveGroupBox)
        Me.Controls.Add(Me.SecurityGroupBox)
        Me.Controls.Add(Me.BackupOptionsGroupBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.BackupButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.InfoGroupBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form8"
        Me.Text = "Datensicherung einstellungen bearbeiten"
        Me.InfoGroupBox.ResumeLayout(False)
        Me.InfoGroupBox.PerformLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PathContextMenu.ResumeLayout(False)
        Me.BackupOptionsGroupBox.ResumeLayout(False)
        Me.BackupOptionsGroupBox.PerformLayout()
        Me.ArchiveGroupBox.ResumeLayout(False)
        Me.ArchiveGroupBox.PerformLayout()
        Me.SecurityGroupBox.ResumeLayout(False)
        Me.SecurityGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents InfoGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents SubtitleLabel As System.Windows.Forms.Label
    Friend WithEvents PathListBox As System.Windows.Forms.ListBox
    Friend WithEvents PathContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupOptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents EnableBackupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LastRunLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BackupButton As System.Windows.Forms.Button
    Friend WithEvents ArchiveGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SecurityGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents KeyModeLabel As System.Windows.Forms.Label
    Friend WithEvents HashNoteLabel As System.Windows.Forms.Label
    Friend WithEvents Rc2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TripleDesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AlgorithmLabel As System.Windows.Forms.Label
    Friend WithEvents RijndaelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents cbinkrementell As System.Windows.Forms.CheckBox
End Class
