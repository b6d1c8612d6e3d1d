<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form10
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form10))
        Me.ZipCheckBox = New System.Windows.Forms.CheckBox()
        Me.ZipHintLabel = New System.Windows.Forms.Label()
        Me.Rc2CheckBox = New System.Windows.Forms.CheckBox()
        Me.TripleDesCheckBox = New System.Windows.Forms.CheckBox()
        Me.DesCheckBox = New System.Windows.Forms.CheckBox()
        Me.CipherHeaderLabel = New System.Windows.Forms.Label()
        Me.RijndaelCheckBox = New System.Windows.Forms.CheckBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ZipCheckBox
        '
        Me.ZipCheckBox.AutoSize = True
        Me.ZipCheckBox.Location = New System.Drawing.Point(22, 65)
        Me.ZipCheckBox.Name = "cbzip"
        Me.ZipCheckBox.Size = New System.Drawing.Size(155, 17)
        Me.ZipCheckBox.TabIndex = 0
        Me.ZipCheckBox.Text = "ZIP verschlüsselung"
        Me.ZipCheckBox.UseVisualStyleBackColor = True
        '
        'ZipHintLabel
        '
        Me.ZipHintLabel.AutoSize = True
        Me.ZipHintLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZipHintLabel.Location = New System.Drawing.Point(37, 130)
        Me.ZipHintLabel.Name = "Label20"
        Me.ZipHintLabel.Size = New System.Drawing.Size(49, 12)
        Me.ZipHintLabel.TabIndex = 17
        Me.ZipHintLabel.Text = "AES (256)"
        '
        'Rc2CheckBox
        '
        Me.Rc2CheckBox.AutoSize = True
        Me.Rc2CheckBox.Location = New System.Drawing.Point(394, 117)
        Me.Rc2CheckBox.Name = "cbrc2"
        Me.Rc2CheckBox.Size = New System.Drawing.Size(85, 17)
        Me.Rc2CheckBox.TabIndex = 16
        Me.Rc2CheckBox.Text = "RC2 (128Bit)"
        Me.Rc2CheckBox.UseVisualStyleBackColor = True
        '
        'TripleDesCheckBox
        '
        Me.TripleDesCheckBox.AutoSize = True
        Me.TripleDesCheckBox.Location = New System.Drawing.Point(278, 117)
        Me.TripleDesCheckBox.Name = "cbtdes"
        Me.TripleDesCheckBox.Size = New System.Drawing.Size(92, 17)
        Me.TripleDesCheckBox.TabIndex = 15
        Me.TripleDesCheckBox.Text = "3DES (192Bit)"
        Me.TripleDesCheckBox.UseVisualStyleBackColor = True
        '
        'DesCheckBox
        '
        Me.DesCheckBox.AutoSize = True
        Me.DesCheckBox.Location = New System.Drawing.Point(174, 117)
        Me.DesCheckBox.Name = "cbdes"
        Me.DesCheckBox.Size = New System.Drawing.Size(80, 17)
        Me.DesCheckBox.TabIndex = 14
        Me.DesCheckBox.Text = "DES (64Bit)"
        Me.DesCheckBox.UseVisualStyleBackColor = True
        '
        'CipherHeaderLabel
        '
        Me.CipherHeaderLabel.AutoSize = True
        Me.CipherHeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CipherHeaderLabel.Location = New System.Drawing.Point(19, 101)
        Me.CipherHeaderLabel.Name = "Label18"
        Me.CipherHeaderLabel.Size = New System.Drawing.Size(274, 13)
        Me.CipherHeaderLabel.TabIndex = 13
        Me.CipherHeaderLabel.Text = "Portable 7z (Verschlüsselungsalgorithmus)"
        '
        'RijndaelCheckBox
        '
        Me.RijndaelCheckBox.AutoSize = True
        Me.RijndaelCheckBox.Location = New System.Drawing.Point(22, 117)
        Me.RijndaelCheckBox.Name = "cbrij"
        Me.RijndaelCheckBox.Size = New System.Drawing.Size(140, 17)
        Me.RijndaelCheckBox.TabIndex = 12
        Me.RijndaelCheckBox.Text = "Rijndael (192/256Bit)"
        Me.RijndaelCheckBox.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(19, 25)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(226, 16)
        Me.TitleLabel.TabIndex = 18
        Me.TitleLabel.Text = "Komprimierung / Verschlüsselung"
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(84, 164)
        Me.PasswordTextBox.MaxLength = 255
        Me.PasswordTextBox.Name = "tbpass"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(414, 20)
        Me.PasswordTextBox.TabIndex = 20
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(19, 167)
        Me.PasswordLabel.Name = "Label17"
        Me.PasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.PasswordLabel.TabIndex = 19
        Me.PasswordLabel.Text = "Passwort:"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(423, 201)
        Me.OkButton.Name = "Button1"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 21
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.Location = New System.Drawing.Point(22, 201)
        Me.CancelButton.Name = "Button2"
        Me.CancelButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton.TabIndex = 22
        Me.CancelButton.Text = "Abbrechen"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'Form10
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(541, 234)
        Me.ControlBox = False
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ZipHintLabel)
        Me.Controls.Add(Me.Rc2CheckBox)
        Me.Controls.Add(Me.TripleDesCheckBox)
        Me.Controls.Add(Me.DesCheckBox)
        Me.Controls.Add(Me.CipherHeaderLabel)
        Me.Controls.Add(Me.RijndaelCheckBox)
        Me.Controls.Add(Me.ZipCheckBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form10"
        Me.Text = "Sicherung der Datei mittels Verschlüsselung"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ZipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ZipHintLabel As System.Windows.Forms.Label
    Friend WithEvents Rc2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TripleDesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CipherHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents RijndaelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
End Class
