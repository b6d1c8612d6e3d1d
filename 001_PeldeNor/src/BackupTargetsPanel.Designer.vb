<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupTargetsPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ZipGroupBox = New System.Windows.Forms.GroupBox
        Me.IncrementalCheckBox = New System.Windows.Forms.CheckBox
        Me.ZipCheckBox = New System.Windows.Forms.CheckBox
        Me.ServicesGroupBox = New System.Windows.Forms.GroupBox
        Me.StratoCheckBox = New System.Windows.Forms.CheckBox
        Me.OnlineCheckBox = New System.Windows.Forms.CheckBox
        Me.CloudMeCheckBox = New System.Windows.Forms.CheckBox
        Me.ServicesNoteLabel = New System.Windows.Forms.Label
        Me.ZipNoteLabel = New System.Windows.Forms.Label
        Me.RcloneCheckBox = New System.Windows.Forms.CheckBox
        Me.TdesCheckBox = New System.Windows.Forms.CheckBox
        Me.DesCheckBox = New System.Windows.Forms.CheckBox
        Me.DesNoteLabel = New System.Windows.Forms.Label
        Me.RijndaelCheckBox = New System.Windows.Forms.CheckBox
        Me.PasswordTextBox = New System.Windows.Forms.TextBox
        Me.PasswordNoteLabel = New System.Windows.Forms.Label
        Me.DropboxCheckBox = New System.Windows.Forms.CheckBox
        Me.LocalCheckBox = New System.Windows.Forms.CheckBox
        Me.FtpCheckBox = New System.Windows.Forms.CheckBox
        Me.ThirdTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.SecondTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.FirstTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.TargetTabControl = New System.Windows.Forms.TabControl
        Me.TargetTabPage1 = New System.Windows.Forms.TabPage
        Me.TestFtpButton = New System.Windows.Forms.Button
        Me.TestStatusLabel = New System.Windows.Forms.Label
        Me.HelpLinkLabel = New System.Windows.Forms.Label
        Me.AddressHintLabel = New System.Windows.Forms.Label
        Me.HostTextBox = New System.Windows.Forms.TextBox
        Me.HostHintLabel = New System.Windows.Forms.Label
        Me.UserNameTextBox = New System.Windows.Forms.TextBox
        Me.UserNameLabel = New System.Windows.Forms.Label
        Me.FtpPasswordTextBox = New System.Windows.Forms.TextBox
        Me.FtpPasswordLabel = New System.Windows.Forms.Label
        Me.PortTextBox = New System.Windows.Forms.TextBox
        Me.HostLabel = New System.Windows.Forms.Label
        Me.RetryLabel = New System.Windows.Forms.Label
        Me.PortLabel = New System.Windows.Forms.Label
        Me.RemotePathTextBox = New System.Windows.Forms.TextBox
        Me.RemotePathLabel = New System.Windows.Forms.Label
        Me.FileNameLabel = New System.Windows.Forms.Label
        Me.TargetTabPage2 = New System.Windows.Forms.TabPage
        Me.LocalPathLabel = New System.Windows.Forms.Label
        Me.BrowseLocalButton = New System.Windows.Forms.Button
        Me.LocalHintLabel = New System.Windows.Forms.Label
        Me.OpenWebsiteButton = New System.Windows.Forms.Button
        Me.TargetTabPage3 = New System.Windows.Forms.TabPage
        Me.DropboxHintLabel = New System.Windows.Forms.Label
        Me.DropboxNoteLabel = New System.Windows.Forms.Label
        Me.DropboxPathLabel = New System.Windows.Forms.Label
        Me.DropboxKeyLabel = New System.Windows.Forms.Label
        Me.DropboxFolderTextBox = New System.Windows.Forms.TextBox
        Me.TargetTabPage4 = New System.Windows.Forms.TabPage
        Me.CloudMeUserTextBox = New System.Windows.Forms.TextBox
        Me.CloudMePasswordTextBox = New System.Windows.Forms.TextBox
        Me.CloudMeUserLabel = New System.Windows.Forms.Label
        Me.CloudMePasswordLabel = New System.Windows.Forms.Label
        Me.TargetTabPage5 = New System.Windows.Forms.TabPage
        Me.FifthTargetUserTextBox = New System.Windows.Forms.TextBox
        Me.FifthTargetPasswordTextBox = New System.Windows.Forms.TextBox
        Me.FifthTargetUserLabel = New System.Windows.Forms.Label
        Me.FifthTargetPasswordLabel = New System.Windows.Forms.Label
        Me.TargetTabPage6 = New System.Windows.Forms.TabPage
        Me.SixthTargetUserTextBox = New System.Windows.Forms.TextBox
        Me.SixthTargetPasswordTextBox = New System.Windows.Forms.TextBox
        Me.SixthTargetUserLabel = New System.Windows.Forms.Label
        Me.SixthTargetPasswordLabel = New System.Windows.Forms.Label
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.FourthTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.FifthTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.SixthTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.TenthTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.NinthTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.EighthTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.SeventhTargetCheckBox = New System.Windows.Forms.CheckBox
        Me.TargetTabPage7 = New System.Windows.Forms.TabPage
        Me.TargetTabPage8 = New System.Windows.Forms.TabPage
        Me.TargetTabPage9 = New System.Windows.Forms.TabPage
        Me.TargetTabPage10 = New System.Windows.Forms.TabPage
        Me.SeventhTargetUserTextBox = New System.Windows.Forms.TextBox
        Me.SeventhTargetPasswordTextBox = New System.Windows.Forms.TextBox
        Me.SeventhTargetUserLabel = New System.Windows.Forms.Label
        Me.SeventhTargetPasswordLabel = New System.Windows.Forms.Label
        Me.EighthTargetUserTextBox = New System.Windows.Forms.TextBox
        Me.EighthTargetPasswordTextBox = New System.Windows.Forms.TextBox
        Me.EighthTargetUserLabel = New System.Windows.Forms.Label
        Me.EighthTargetPasswordLabel = New System.Windows.Forms.Label
        Me.NinthTargetUserTextBox = New System.Windows.Forms.TextBox
        Me.NinthTargetPasswordTextBox = New System.Windows.Forms.TextBox
        Me.NinthTargetUserLabel = New System.Windows.Forms.Label
        Me.NinthTargetPasswordLabel = New System.Windows.Forms.Label
        Me.TenthTargetFolderTextBox = New System.Windows.Forms.TextBox
        Me.TenthTargetPasswordTextBox = New System.Windows.Forms.TextBox
        Me.TenthTargetUserLabel = New System.Windows.Forms.Label
        Me.TenthTargetPasswordLabel = New System.Windows.Forms.Label
        Me.TenthTargetUserTextBox = New System.Windows.Forms.TextBox
        Me.TenthTargetLabel = New System.Windows.Forms.Label
        Me.TenthTargetHintLabel = New System.Windows.Forms.Label
        Me.ProfileComboBox = New System.Windows.Forms.ComboBox
        Me.ProfileLabel = New System.Windows.Forms.Label
        Me.ProfileSecondComboBox = New System.Windows.Forms.ComboBox
        Me.OwnServerCheckBox = New System.Windows.Forms.CheckBox
        Me.OtherOptionTwoCheckBox = New System.Windows.Forms.CheckBox
        Me.OtherOptionOneCheckBox = New System.Windows.Forms.CheckBox
        Me.ExtraCheckBox = New System.Windows.Forms.CheckBox
        Me.ZipGroupBox.SuspendLayout()
        Me.ServicesGroupBox.SuspendLayout()
        Me.TargetTabControl.SuspendLayout()
        Me.TargetTabPage1.SuspendLayout()
        Me.TargetTabPage2.SuspendLayout()
        Me.TargetTabPage3.SuspendLayout()
        Me.TargetTabPage4.SuspendLayout()
        Me.TargetTabPage5.SuspendLayout()
        Me.TargetTabPage6.SuspendLayout()
        Me.TargetTabPage7.SuspendLayout()
        Me.TargetTabPage8.SuspendLayout()
        Me.TargetTabPage9.SuspendLayout()
        Me.TargetTabPage10.SuspendLayout()
        Me.SuspendLayout()
        '
        'ZipGroupBox
        '
        Me.ZipGroupBox.Controls.Add(Me.IncrementalCheckBox)
        Me.ZipGroupBox.Controls.Add(Me.ZipCheckBox)
        Me.ZipGroupBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZipGroupBox.Location = New System.Drawing.Point(56, 523)
        Me.ZipGroupBox.Name = StringResolver.ResolveString(-896951153)
        Me.ZipGroupBox.Size = New System.Drawing.Size(693, 64)
        Me.ZipGroupBox.TabIndex = 26
        Me.ZipGroupBox.TabStop = False
        Me.ZipGroupBox.Text = StringResolver.ResolveString(-896986558)
        '
        'IncrementalCheckBox
        '
        Me.IncrementalCheckBox.AutoSize = True
        Me.IncrementalCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IncrementalCheckBox.Location = New System.Drawing.Point(387, 29)
        Me.IncrementalCheckBox.Name = StringResolver.ResolveString(-896997690)
        Me.IncrementalCheckBox.Size = New System.Drawing.Size(234, 17)
        Me.IncrementalCheckBox.TabIndex = 2
        Me.IncrementalCheckBox.Text = StringResolver.ResolveString(-896986107)
        Me.IncrementalCheckBox.UseVisualStyleBackColor = True
        '
        'ZipCheckBox
        '
        Me.ZipCheckBox.AutoSize = True
        Me.ZipCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZipCheckBox.Location = New System.Drawing.Point(15, 29)
        Me.ZipCheckBox.Name = StringResolver.ResolveString(-896987330)
        Me.ZipCheckBox.Size = New System.Drawing.Size(369, 17)
        Me.ZipCheckBox.TabIndex = 0
        Me.ZipCheckBox.Text = StringResolver.ResolveString(-896986525)
        Me.ZipCheckBox.UseVisualStyleBackColor = True
        '
        'ServicesGroupBox
        '
        Me.ServicesGroupBox.Controls.Add(Me.OwnServerCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.OtherOptionTwoCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.OtherOptionOneCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.ExtraCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.StratoCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.OnlineCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.CloudMeCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.ServicesNoteLabel)
        Me.ServicesGroupBox.Controls.Add(Me.ZipNoteLabel)
        Me.ServicesGroupBox.Controls.Add(Me.RcloneCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.TdesCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.DesCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.DesNoteLabel)
        Me.ServicesGroupBox.Controls.Add(Me.RijndaelCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.PasswordTextBox)
        Me.ServicesGroupBox.Controls.Add(Me.PasswordNoteLabel)
        Me.ServicesGroupBox.Controls.Add(Me.DropboxCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.LocalCheckBox)
        Me.ServicesGroupBox.Controls.Add(Me.FtpCheckBox)
        Me.ServicesGroupBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServicesGroupBox.Location = New System.Drawing.Point(56, 365)
        Me.ServicesGroupBox.Name = StringResolver.ResolveString(-896988491)
        Me.ServicesGroupBox.Size = New System.Drawing.Size(693, 143)
        Me.ServicesGroupBox.TabIndex = 25
        Me.ServicesGroupBox.TabStop = False
        Me.ServicesGroupBox.Text = StringResolver.ResolveString(-896985872)
        '
        'StratoCheckBox
        '
        Me.StratoCheckBox.AutoSize = True
        Me.StratoCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StratoCheckBox.Location = New System.Drawing.Point(385, 19)
        Me.StratoCheckBox.Name = StringResolver.ResolveString(-896949706)
        Me.StratoCheckBox.Size = New System.Drawing.Size(54, 17)
        Me.StratoCheckBox.TabIndex = 14
        Me.StratoCheckBox.Text = StringResolver.ResolveString(-896968589)
        Me.StratoCheckBox.UseVisualStyleBackColor = True
        '
        'OnlineCheckBox
        '
        Me.OnlineCheckBox.AutoSize = True
        Me.OnlineCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OnlineCheckBox.Location = New System.Drawing.Point(313, 19)
        Me.OnlineCheckBox.Name = StringResolver.ResolveString(-896949678)
        Me.OnlineCheckBox.Size = New System.Drawing.Size(66, 17)
        Me.OnlineCheckBox.TabIndex = 13
        Me.OnlineCheckBox.Text = StringResolver.ResolveString(-896949694)
        Me.OnlineCheckBox.UseVisualStyleBackColor = True
        '
        'CloudMeCheckBox
        '
        Me.CloudMeCheckBox.AutoSize = True
        Me.CloudMeCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloudMeCheckBox.Location = New System.Drawing.Point(239, 19)
        Me.CloudMeCheckBox.Name = StringResolver.ResolveString(-896949645)
        Me.CloudMeCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.CloudMeCheckBox.TabIndex = 12
        Me.CloudMeCheckBox.Text = StringResolver.ResolveString(-896949661)
        Me.CloudMeCheckBox.UseVisualStyleBackColor = True
        '
        'ServicesNoteLabel
        '
        Me.ServicesNoteLabel.AutoSize = True
        Me.ServicesNoteLabel.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServicesNoteLabel.Location = New System.Drawing.Point(30, 122)
        Me.ServicesNoteLabel.Name = StringResolver.ResolveString(-896952809)
        Me.ServicesNoteLabel.Size = New System.Drawing.Size(55, 13)
        Me.ServicesNoteLabel.TabIndex = 11
        Me.ServicesNoteLabel.Text = StringResolver.ResolveString(-896981662)
        '
        'ZipNoteLabel
        '
        Me.ZipNoteLabel.AutoSize = True
        Me.ZipNoteLabel.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZipNoteLabel.Location = New System.Drawing.Point(576, 71)
        Me.ZipNoteLabel.Name = StringResolver.ResolveString(-896952670)
        Me.ZipNoteLabel.Size = New System.Drawing.Size(84, 12)
        Me.ZipNoteLabel.TabIndex = 10
        Me.ZipNoteLabel.Text = StringResolver.ResolveString(-896985122)
        '
        'RcloneCheckBox
        '
        Me.RcloneCheckBox.AutoSize = True
        Me.RcloneCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RcloneCheckBox.Location = New System.Drawing.Point(387, 109)
        Me.RcloneCheckBox.Name = StringResolver.ResolveString(-896987358)
        Me.RcloneCheckBox.Size = New System.Drawing.Size(85, 17)
        Me.RcloneCheckBox.TabIndex = 9
        Me.RcloneCheckBox.Text = StringResolver.ResolveString(-896987306)
        Me.RcloneCheckBox.UseVisualStyleBackColor = True
        '
        'TdesCheckBox
        '
        Me.TdesCheckBox.AutoSize = True
        Me.TdesCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TdesCheckBox.Location = New System.Drawing.Point(271, 109)
        Me.TdesCheckBox.Name = StringResolver.ResolveString(-896987325)
        Me.TdesCheckBox.Size = New System.Drawing.Size(92, 17)
        Me.TdesCheckBox.TabIndex = 8
        Me.TdesCheckBox.Text = StringResolver.ResolveString(-896987274)
        Me.TdesCheckBox.UseVisualStyleBackColor = True
        '
        'DesCheckBox
        '
        Me.DesCheckBox.AutoSize = True
        Me.DesCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesCheckBox.Location = New System.Drawing.Point(167, 109)
        Me.DesCheckBox.Name = StringResolver.ResolveString(-896987294)
        Me.DesCheckBox.Size = New System.Drawing.Size(80, 17)
        Me.DesCheckBox.TabIndex = 7
        Me.DesCheckBox.Text = StringResolver.ResolveString(-896988010)
        Me.DesCheckBox.UseVisualStyleBackColor = True
        '
        'DesNoteLabel
        '
        Me.DesNoteLabel.AutoSize = True
        Me.DesNoteLabel.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesNoteLabel.Location = New System.Drawing.Point(12, 93)
        Me.DesNoteLabel.Name = StringResolver.ResolveString(-896951941)
        Me.DesNoteLabel.Size = New System.Drawing.Size(64, 13)
        Me.DesNoteLabel.TabIndex = 6
        Me.DesNoteLabel.Text = StringResolver.ResolveString(-896988501)
        '
        'RijndaelCheckBox
        '
        Me.RijndaelCheckBox.AutoSize = True
        Me.RijndaelCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RijndaelCheckBox.Location = New System.Drawing.Point(15, 109)
        Me.RijndaelCheckBox.Name = StringResolver.ResolveString(-896988032)
        Me.RijndaelCheckBox.Size = New System.Drawing.Size(140, 17)
        Me.RijndaelCheckBox.TabIndex = 5
        Me.RijndaelCheckBox.Text = StringResolver.ResolveString(-896987980)
        Me.RijndaelCheckBox.UseVisualStyleBackColor = True
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordTextBox.Location = New System.Drawing.Point(77, 68)
        Me.PasswordTextBox.MaxLength = 255
        Me.PasswordTextBox.Name = StringResolver.ResolveString(-896987992)
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(499, 20)
        Me.PasswordTextBox.TabIndex = 4
        '
        'PasswordNoteLabel
        '
        Me.PasswordNoteLabel.AutoSize = True
        Me.PasswordNoteLabel.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordNoteLabel.Location = New System.Drawing.Point(12, 71)
        Me.PasswordNoteLabel.Name = StringResolver.ResolveString(-896952914)
        Me.PasswordNoteLabel.Size = New System.Drawing.Size(53, 13)
        Me.PasswordNoteLabel.TabIndex = 3
        Me.PasswordNoteLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'DropboxCheckBox
        '
        Me.DropboxCheckBox.AutoSize = True
        Me.DropboxCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DropboxCheckBox.Location = New System.Drawing.Point(167, 19)
        Me.DropboxCheckBox.Name = StringResolver.ResolveString(-896949359)
        Me.DropboxCheckBox.Size = New System.Drawing.Size(66, 17)
        Me.DropboxCheckBox.TabIndex = 2
        Me.DropboxCheckBox.Text = StringResolver.ResolveString(-896949375)
        Me.DropboxCheckBox.UseVisualStyleBackColor = True
        '
        'LocalCheckBox
        '
        Me.LocalCheckBox.AutoSize = True
        Me.LocalCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocalCheckBox.Location = New System.Drawing.Point(77, 19)
        Me.LocalCheckBox.Name = StringResolver.ResolveString(-896948929)
        Me.LocalCheckBox.Size = New System.Drawing.Size(84, 17)
        Me.LocalCheckBox.TabIndex = 1
        Me.LocalCheckBox.Text = StringResolver.ResolveString(-896981672)
        Me.LocalCheckBox.UseVisualStyleBackColor = True
        '
        'FtpCheckBox
        '
        Me.FtpCheckBox.AutoSize = True
        Me.FtpCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FtpCheckBox.Location = New System.Drawing.Point(15, 19)
        Me.FtpCheckBox.Name = StringResolver.ResolveString(-896948991)
        Me.FtpCheckBox.Size = New System.Drawing.Size(46, 17)
        Me.FtpCheckBox.TabIndex = 0
        Me.FtpCheckBox.Text = StringResolver.ResolveString(-896948939)
        Me.FtpCheckBox.UseVisualStyleBackColor = True
        '
        'ThirdTargetCheckBox
        '
        Me.ThirdTargetCheckBox.AutoSize = True
        Me.ThirdTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThirdTargetCheckBox.Location = New System.Drawing.Point(269, 86)
        Me.ThirdTargetCheckBox.Name = StringResolver.ResolveString(-896989989)
        Me.ThirdTargetCheckBox.Size = New System.Drawing.Size(496, 20)
        Me.ThirdTargetCheckBox.TabIndex = 24
        Me.ThirdTargetCheckBox.Text = StringResolver.ResolveString(-896984758)
        Me.ThirdTargetCheckBox.UseVisualStyleBackColor = True
        '
        'SecondTargetCheckBox
        '
        Me.SecondTargetCheckBox.AutoSize = True
        Me.SecondTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecondTargetCheckBox.Location = New System.Drawing.Point(162, 86)
        Me.SecondTargetCheckBox.Name = StringResolver.ResolveString(-896953768)
        Me.SecondTargetCheckBox.Size = New System.Drawing.Size(79, 20)
        Me.SecondTargetCheckBox.TabIndex = 23
        Me.SecondTargetCheckBox.Text = StringResolver.ResolveString(-896949375)
        Me.SecondTargetCheckBox.UseVisualStyleBackColor = True
        '
        'FirstTargetCheckBox
        '
        Me.FirstTargetCheckBox.AutoSize = True
        Me.FirstTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstTargetCheckBox.Location = New System.Drawing.Point(56, 86)
        Me.FirstTargetCheckBox.Name = StringResolver.ResolveString(-896953816)
        Me.FirstTargetCheckBox.Size = New System.Drawing.Size(97, 20)
        Me.FirstTargetCheckBox.TabIndex = 22
        Me.FirstTargetCheckBox.Text = StringResolver.ResolveString(-896988618)
        Me.FirstTargetCheckBox.UseVisualStyleBackColor = True
        '
        'TargetTabControl
        '
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage1)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage2)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage3)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage4)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage5)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage6)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage7)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage8)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage9)
        Me.TargetTabControl.Controls.Add(Me.TargetTabPage10)
        Me.TargetTabControl.Enabled = False
        Me.TargetTabControl.Location = New System.Drawing.Point(56, 175)
        Me.TargetTabControl.Name = StringResolver.ResolveString(-896988649)
        Me.TargetTabControl.SelectedIndex = 0
        Me.TargetTabControl.Size = New System.Drawing.Size(693, 185)
        Me.TargetTabControl.TabIndex = 21
        '
        'TargetTabPage1
        '
        Me.TargetTabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage1.Controls.Add(Me.TestFtpButton)
        Me.TargetTabPage1.Controls.Add(Me.TestStatusLabel)
        Me.TargetTabPage1.Controls.Add(Me.HelpLinkLabel)
        Me.TargetTabPage1.Controls.Add(Me.AddressHintLabel)
        Me.TargetTabPage1.Controls.Add(Me.HostTextBox)
        Me.TargetTabPage1.Controls.Add(Me.HostHintLabel)
        Me.TargetTabPage1.Controls.Add(Me.UserNameTextBox)
        Me.TargetTabPage1.Controls.Add(Me.UserNameLabel)
        Me.TargetTabPage1.Controls.Add(Me.FtpPasswordTextBox)
        Me.TargetTabPage1.Controls.Add(Me.FtpPasswordLabel)
        Me.TargetTabPage1.Controls.Add(Me.PortTextBox)
        Me.TargetTabPage1.Controls.Add(Me.HostLabel)
        Me.TargetTabPage1.Controls.Add(Me.RetryLabel)
        Me.TargetTabPage1.Controls.Add(Me.PortLabel)
        Me.TargetTabPage1.Controls.Add(Me.RemotePathTextBox)
        Me.TargetTabPage1.Controls.Add(Me.RemotePathLabel)
        Me.TargetTabPage1.Controls.Add(Me.FileNameLabel)
        Me.TargetTabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage1.Name = StringResolver.ResolveString(-896988671)
        Me.TargetTabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage1.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage1.TabIndex = 0
        Me.TargetTabPage1.Text = StringResolver.ResolveString(-896988618)
        '
        'TestFtpButton
        '
        Me.TestFtpButton.Location = New System.Drawing.Point(414, 131)
        Me.TestFtpButton.Name = StringResolver.ResolveString(-896947841)
        Me.TestFtpButton.Size = New System.Drawing.Size(75, 23)
        Me.TestFtpButton.TabIndex = 16
        Me.TestFtpButton.Text = StringResolver.ResolveString(-897000773)
        Me.TestFtpButton.UseVisualStyleBackColor = True
        '
        'TestStatusLabel
        '
        Me.TestStatusLabel.AutoSize = True
        Me.TestStatusLabel.Location = New System.Drawing.Point(180, 164)
        Me.TestStatusLabel.Name = StringResolver.ResolveString(-896951864)
        Me.TestStatusLabel.Size = New System.Drawing.Size(70, 13)
        Me.TestStatusLabel.TabIndex = 15
        Me.TestStatusLabel.Text = StringResolver.ResolveString(-896987730)
        Me.TestStatusLabel.Visible = False
        '
        'HelpLinkLabel
        '
        Me.HelpLinkLabel.AutoSize = True
        Me.HelpLinkLabel.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpLinkLabel.Location = New System.Drawing.Point(504, 15)
        Me.HelpLinkLabel.Name = StringResolver.ResolveString(-896949494)
        Me.HelpLinkLabel.Size = New System.Drawing.Size(46, 13)
        Me.HelpLinkLabel.TabIndex = 10
        Me.HelpLinkLabel.Text = StringResolver.ResolveString(-896981844)
        '
        'AddressHintLabel
        '
        Me.AddressHintLabel.AutoSize = True
        Me.AddressHintLabel.Location = New System.Drawing.Point(504, 113)
        Me.AddressHintLabel.Name = StringResolver.ResolveString(-896950815)
        Me.AddressHintLabel.Size = New System.Drawing.Size(19, 13)
        Me.AddressHintLabel.TabIndex = 14
        Me.AddressHintLabel.Text = StringResolver.ResolveString(-896987688)
        '
        'HostTextBox
        '
        Me.HostTextBox.Location = New System.Drawing.Point(101, 32)
        Me.HostTextBox.Name = StringResolver.ResolveString(-896948601)
        Me.HostTextBox.Size = New System.Drawing.Size(388, 20)
        Me.HostTextBox.TabIndex = 0
        '
        'HostHintLabel
        '
        Me.HostHintLabel.AutoSize = True
        Me.HostHintLabel.Location = New System.Drawing.Point(504, 87)
        Me.HostHintLabel.Name = StringResolver.ResolveString(-896950294)
        Me.HostHintLabel.Size = New System.Drawing.Size(113, 13)
        Me.HostHintLabel.TabIndex = 13
        Me.HostHintLabel.Text = StringResolver.ResolveString(-896987709)
        '
        'UserNameTextBox
        '
        Me.UserNameTextBox.Location = New System.Drawing.Point(101, 58)
        Me.UserNameTextBox.Name = StringResolver.ResolveString(-896987801)
        Me.UserNameTextBox.Size = New System.Drawing.Size(388, 20)
        Me.UserNameTextBox.TabIndex = 1
        '
        'UserNameLabel
        '
        Me.UserNameLabel.AutoSize = True
        Me.UserNameLabel.Location = New System.Drawing.Point(504, 61)
        Me.UserNameLabel.Name = StringResolver.ResolveString(-896950720)
        Me.UserNameLabel.Size = New System.Drawing.Size(39, 13)
        Me.UserNameLabel.TabIndex = 12
        Me.UserNameLabel.Text = StringResolver.ResolveString(-896987675)
        '
        'FtpPasswordTextBox
        '
        Me.FtpPasswordTextBox.Location = New System.Drawing.Point(101, 84)
        Me.FtpPasswordTextBox.Name = StringResolver.ResolveString(-896987786)
        Me.FtpPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.FtpPasswordTextBox.Size = New System.Drawing.Size(388, 20)
        Me.FtpPasswordTextBox.TabIndex = 2
        '
        'FtpPasswordLabel
        '
        Me.FtpPasswordLabel.AutoSize = True
        Me.FtpPasswordLabel.Location = New System.Drawing.Point(504, 35)
        Me.FtpPasswordLabel.Name = StringResolver.ResolveString(-896950566)
        Me.FtpPasswordLabel.Size = New System.Drawing.Size(96, 13)
        Me.FtpPasswordLabel.TabIndex = 11
        Me.FtpPasswordLabel.Text = StringResolver.ResolveString(-896987669)
        '
        'PortTextBox
        '
        Me.PortTextBox.Location = New System.Drawing.Point(101, 110)
        Me.PortTextBox.Name = StringResolver.ResolveString(-896987839)
        Me.PortTextBox.Size = New System.Drawing.Size(39, 20)
        Me.PortTextBox.TabIndex = 3
        Me.PortTextBox.Text = StringResolver.ResolveString(-896987688)
        '
        'HostLabel
        '
        Me.HostLabel.AutoSize = True
        Me.HostLabel.Location = New System.Drawing.Point(17, 35)
        Me.HostLabel.Name = StringResolver.ResolveString(-896951786)
        Me.HostLabel.Size = New System.Drawing.Size(41, 13)
        Me.HostLabel.TabIndex = 4
        Me.HostLabel.Text = StringResolver.ResolveString(-896987821)
        '
        'RetryLabel
        '
        Me.RetryLabel.AutoSize = True
        Me.RetryLabel.Location = New System.Drawing.Point(88, 168)
        Me.RetryLabel.Name = StringResolver.ResolveString(-896948556)
        Me.RetryLabel.Size = New System.Drawing.Size(69, 13)
        Me.RetryLabel.TabIndex = 9
        Me.RetryLabel.Text = StringResolver.ResolveString(-896987902)
        Me.RetryLabel.Visible = False
        '
        'PortLabel
        '
        Me.PortLabel.AutoSize = True
        Me.PortLabel.Location = New System.Drawing.Point(17, 61)
        Me.PortLabel.Name = StringResolver.ResolveString(-896951566)
        Me.PortLabel.Size = New System.Drawing.Size(78, 13)
        Me.PortLabel.TabIndex = 5
        Me.PortLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'RemotePathTextBox
        '
        Me.RemotePathTextBox.Location = New System.Drawing.Point(156, 161)
        Me.RemotePathTextBox.Name = StringResolver.ResolveString(-896987842)
        Me.RemotePathTextBox.Size = New System.Drawing.Size(18, 20)
        Me.RemotePathTextBox.TabIndex = 8
        Me.RemotePathTextBox.Visible = False
        '
        'RemotePathLabel
        '
        Me.RemotePathLabel.AutoSize = True
        Me.RemotePathLabel.Location = New System.Drawing.Point(17, 87)
        Me.RemotePathLabel.Name = StringResolver.ResolveString(-896951645)
        Me.RemotePathLabel.Size = New System.Drawing.Size(53, 13)
        Me.RemotePathLabel.TabIndex = 6
        Me.RemotePathLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'FileNameLabel
        '
        Me.FileNameLabel.AutoSize = True
        Me.FileNameLabel.Location = New System.Drawing.Point(17, 113)
        Me.FileNameLabel.Name = StringResolver.ResolveString(-896950956)
        Me.FileNameLabel.Size = New System.Drawing.Size(29, 13)
        Me.FileNameLabel.TabIndex = 7
        Me.FileNameLabel.Text = StringResolver.ResolveString(-896987857)
        '
        'TargetTabPage2
        '
        Me.TargetTabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage2.Controls.Add(Me.LocalPathLabel)
        Me.TargetTabPage2.Controls.Add(Me.BrowseLocalButton)
        Me.TargetTabPage2.Controls.Add(Me.LocalHintLabel)
        Me.TargetTabPage2.Controls.Add(Me.OpenWebsiteButton)
        Me.TargetTabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage2.Name = StringResolver.ResolveString(-896988553)
        Me.TargetTabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage2.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage2.TabIndex = 1
        Me.TargetTabPage2.Text = StringResolver.ResolveString(-896949375)
        '
        'LocalPathLabel
        '
        Me.LocalPathLabel.AutoSize = True
        Me.LocalPathLabel.Location = New System.Drawing.Point(32, 77)
        Me.LocalPathLabel.Name = StringResolver.ResolveString(-896952307)
        Me.LocalPathLabel.Size = New System.Drawing.Size(49, 13)
        Me.LocalPathLabel.TabIndex = 3
        Me.LocalPathLabel.Text = StringResolver.ResolveString(-896981809)
        '
        'BrowseLocalButton
        '
        Me.BrowseLocalButton.Location = New System.Drawing.Point(116, 72)
        Me.BrowseLocalButton.Name = StringResolver.ResolveString(-896949250)
        Me.BrowseLocalButton.Size = New System.Drawing.Size(208, 23)
        Me.BrowseLocalButton.TabIndex = 0
        Me.BrowseLocalButton.Text = StringResolver.ResolveString(-896985572)
        Me.BrowseLocalButton.UseVisualStyleBackColor = True
        '
        'LocalHintLabel
        '
        Me.LocalHintLabel.AutoSize = True
        Me.LocalHintLabel.Location = New System.Drawing.Point(32, 48)
        Me.LocalHintLabel.Name = StringResolver.ResolveString(-896951436)
        Me.LocalHintLabel.Size = New System.Drawing.Size(49, 13)
        Me.LocalHintLabel.TabIndex = 2
        Me.LocalHintLabel.Text = StringResolver.ResolveString(-896981796)
        '
        'OpenWebsiteButton
        '
        Me.OpenWebsiteButton.Location = New System.Drawing.Point(116, 43)
        Me.OpenWebsiteButton.Name = StringResolver.ResolveString(-896949321)
        Me.OpenWebsiteButton.Size = New System.Drawing.Size(208, 23)
        Me.OpenWebsiteButton.TabIndex = 1
        Me.OpenWebsiteButton.Text = StringResolver.ResolveString(-896985397)
        Me.OpenWebsiteButton.UseVisualStyleBackColor = True
        '
        'TargetTabPage3
        '
        Me.TargetTabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage3.Controls.Add(Me.DropboxHintLabel)
        Me.TargetTabPage3.Controls.Add(Me.DropboxNoteLabel)
        Me.TargetTabPage3.Controls.Add(Me.DropboxPathLabel)
        Me.TargetTabPage3.Controls.Add(Me.DropboxKeyLabel)
        Me.TargetTabPage3.Controls.Add(Me.DropboxFolderTextBox)
        Me.TargetTabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage3.Name = StringResolver.ResolveString(-896988238)
        Me.TargetTabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage3.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage3.TabIndex = 2
        Me.TargetTabPage3.Text = StringResolver.ResolveString(-896985194)
        '
        'DropboxHintLabel
        '
        Me.DropboxHintLabel.AutoSize = True
        Me.DropboxHintLabel.Location = New System.Drawing.Point(86, 92)
        Me.DropboxHintLabel.Name = StringResolver.ResolveString(-896952016)
        Me.DropboxHintLabel.Size = New System.Drawing.Size(376, 13)
        Me.DropboxHintLabel.TabIndex = 12
        Me.DropboxHintLabel.Text = StringResolver.ResolveString(-896985563)
        '
        'DropboxNoteLabel
        '
        Me.DropboxNoteLabel.AutoSize = True
        Me.DropboxNoteLabel.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DropboxNoteLabel.Location = New System.Drawing.Point(492, 45)
        Me.DropboxNoteLabel.Name = StringResolver.ResolveString(-896953533)
        Me.DropboxNoteLabel.Size = New System.Drawing.Size(46, 13)
        Me.DropboxNoteLabel.TabIndex = 11
        Me.DropboxNoteLabel.Text = StringResolver.ResolveString(-896981844)
        '
        'DropboxPathLabel
        '
        Me.DropboxPathLabel.AutoSize = True
        Me.DropboxPathLabel.Location = New System.Drawing.Point(492, 72)
        Me.DropboxPathLabel.Name = StringResolver.ResolveString(-896951007)
        Me.DropboxPathLabel.Size = New System.Drawing.Size(54, 13)
        Me.DropboxPathLabel.TabIndex = 2
        Me.DropboxPathLabel.Text = StringResolver.ResolveString(-896988524)
        '
        'DropboxKeyLabel
        '
        Me.DropboxKeyLabel.AutoSize = True
        Me.DropboxKeyLabel.Location = New System.Drawing.Point(14, 72)
        Me.DropboxKeyLabel.Name = StringResolver.ResolveString(-896948625)
        Me.DropboxKeyLabel.Size = New System.Drawing.Size(32, 13)
        Me.DropboxKeyLabel.TabIndex = 0
        Me.DropboxKeyLabel.Text = StringResolver.ResolveString(-896981762)
        '
        'DropboxFolderTextBox
        '
        Me.DropboxFolderTextBox.Location = New System.Drawing.Point(89, 69)
        Me.DropboxFolderTextBox.Name = StringResolver.ResolveString(-896988540)
        Me.DropboxFolderTextBox.Size = New System.Drawing.Size(388, 20)
        Me.DropboxFolderTextBox.TabIndex = 1
        '
        'TargetTabPage4
        '
        Me.TargetTabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage4.Controls.Add(Me.CloudMeUserTextBox)
        Me.TargetTabPage4.Controls.Add(Me.CloudMePasswordTextBox)
        Me.TargetTabPage4.Controls.Add(Me.CloudMeUserLabel)
        Me.TargetTabPage4.Controls.Add(Me.CloudMePasswordLabel)
        Me.TargetTabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage4.Name = StringResolver.ResolveString(-896988163)
        Me.TargetTabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage4.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage4.TabIndex = 3
        Me.TargetTabPage4.Text = StringResolver.ResolveString(-896949661)
        '
        'CloudMeUserTextBox
        '
        Me.CloudMeUserTextBox.Location = New System.Drawing.Point(99, 51)
        Me.CloudMeUserTextBox.Name = StringResolver.ResolveString(-896988360)
        Me.CloudMeUserTextBox.Size = New System.Drawing.Size(510, 20)
        Me.CloudMeUserTextBox.TabIndex = 11
        '
        'CloudMePasswordTextBox
        '
        Me.CloudMePasswordTextBox.Location = New System.Drawing.Point(99, 77)
        Me.CloudMePasswordTextBox.Name = StringResolver.ResolveString(-896988375)
        Me.CloudMePasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.CloudMePasswordTextBox.Size = New System.Drawing.Size(510, 20)
        Me.CloudMePasswordTextBox.TabIndex = 12
        '
        'CloudMeUserLabel
        '
        Me.CloudMeUserLabel.AutoSize = True
        Me.CloudMeUserLabel.Location = New System.Drawing.Point(15, 54)
        Me.CloudMeUserLabel.Name = StringResolver.ResolveString(-896988322)
        Me.CloudMeUserLabel.Size = New System.Drawing.Size(78, 13)
        Me.CloudMeUserLabel.TabIndex = 13
        Me.CloudMeUserLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'CloudMePasswordLabel
        '
        Me.CloudMePasswordLabel.AutoSize = True
        Me.CloudMePasswordLabel.Location = New System.Drawing.Point(15, 80)
        Me.CloudMePasswordLabel.Name = StringResolver.ResolveString(-896988340)
        Me.CloudMePasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.CloudMePasswordLabel.TabIndex = 14
        Me.CloudMePasswordLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'TargetTabPage5
        '
        Me.TargetTabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage5.Controls.Add(Me.FifthTargetUserTextBox)
        Me.TargetTabPage5.Controls.Add(Me.FifthTargetPasswordTextBox)
        Me.TargetTabPage5.Controls.Add(Me.FifthTargetUserLabel)
        Me.TargetTabPage5.Controls.Add(Me.FifthTargetPasswordLabel)
        Me.TargetTabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage5.Name = StringResolver.ResolveString(-896988302)
        Me.TargetTabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage5.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage5.TabIndex = 4
        Me.TargetTabPage5.Text = StringResolver.ResolveString(-896988317)
        '
        'FifthTargetUserTextBox
        '
        Me.FifthTargetUserTextBox.Location = New System.Drawing.Point(99, 54)
        Me.FifthTargetUserTextBox.Name = StringResolver.ResolveString(-896988963)
        Me.FifthTargetUserTextBox.Size = New System.Drawing.Size(510, 20)
        Me.FifthTargetUserTextBox.TabIndex = 15
        '
        'FifthTargetPasswordTextBox
        '
        Me.FifthTargetPasswordTextBox.Location = New System.Drawing.Point(99, 80)
        Me.FifthTargetPasswordTextBox.Name = StringResolver.ResolveString(-896988990)
        Me.FifthTargetPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.FifthTargetPasswordTextBox.Size = New System.Drawing.Size(510, 20)
        Me.FifthTargetPasswordTextBox.TabIndex = 16
        '
        'FifthTargetUserLabel
        '
        Me.FifthTargetUserLabel.AutoSize = True
        Me.FifthTargetUserLabel.Location = New System.Drawing.Point(15, 57)
        Me.FifthTargetUserLabel.Name = StringResolver.ResolveString(-896988942)
        Me.FifthTargetUserLabel.Size = New System.Drawing.Size(78, 13)
        Me.FifthTargetUserLabel.TabIndex = 17
        Me.FifthTargetUserLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'FifthTargetPasswordLabel
        '
        Me.FifthTargetPasswordLabel.AutoSize = True
        Me.FifthTargetPasswordLabel.Location = New System.Drawing.Point(15, 83)
        Me.FifthTargetPasswordLabel.Name = StringResolver.ResolveString(-896988960)
        Me.FifthTargetPasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.FifthTargetPasswordLabel.TabIndex = 18
        Me.FifthTargetPasswordLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'TargetTabPage6
        '
        Me.TargetTabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage6.Controls.Add(Me.SixthTargetUserTextBox)
        Me.TargetTabPage6.Controls.Add(Me.SixthTargetPasswordTextBox)
        Me.TargetTabPage6.Controls.Add(Me.SixthTargetUserLabel)
        Me.TargetTabPage6.Controls.Add(Me.SixthTargetPasswordLabel)
        Me.TargetTabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage6.Name = StringResolver.ResolveString(-896989162)
        Me.TargetTabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage6.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage6.TabIndex = 5
        Me.TargetTabPage6.Text = StringResolver.ResolveString(-896949721)
        '
        'SixthTargetUserTextBox
        '
        Me.SixthTargetUserTextBox.Location = New System.Drawing.Point(110, 54)
        Me.SixthTargetUserTextBox.Name = StringResolver.ResolveString(-896989101)
        Me.SixthTargetUserTextBox.Size = New System.Drawing.Size(510, 20)
        Me.SixthTargetUserTextBox.TabIndex = 19
        '
        'SixthTargetPasswordTextBox
        '
        Me.SixthTargetPasswordTextBox.Location = New System.Drawing.Point(110, 80)
        Me.SixthTargetPasswordTextBox.Name = StringResolver.ResolveString(-896989117)
        Me.SixthTargetPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.SixthTargetPasswordTextBox.Size = New System.Drawing.Size(510, 20)
        Me.SixthTargetPasswordTextBox.TabIndex = 20
        '
        'SixthTargetUserLabel
        '
        Me.SixthTargetUserLabel.AutoSize = True
        Me.SixthTargetUserLabel.Location = New System.Drawing.Point(26, 57)
        Me.SixthTargetUserLabel.Name = StringResolver.ResolveString(-896952969)
        Me.SixthTargetUserLabel.Size = New System.Drawing.Size(78, 13)
        Me.SixthTargetUserLabel.TabIndex = 21
        Me.SixthTargetUserLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'SixthTargetPasswordLabel
        '
        Me.SixthTargetPasswordLabel.AutoSize = True
        Me.SixthTargetPasswordLabel.Location = New System.Drawing.Point(26, 83)
        Me.SixthTargetPasswordLabel.Name = StringResolver.ResolveString(-896953501)
        Me.SixthTargetPasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.SixthTargetPasswordLabel.TabIndex = 22
        Me.SixthTargetPasswordLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.Location = New System.Drawing.Point(52, 36)
        Me.TitleLabel.Name = StringResolver.ResolveString(-896947928)
        Me.TitleLabel.Size = New System.Drawing.Size(295, 20)
        Me.TitleLabel.TabIndex = 20
        Me.TitleLabel.Text = StringResolver.ResolveString(-896984793)
        '
        'FourthTargetCheckBox
        '
        Me.FourthTargetCheckBox.AutoSize = True
        Me.FourthTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FourthTargetCheckBox.Location = New System.Drawing.Point(56, 112)
        Me.FourthTargetCheckBox.Name = StringResolver.ResolveString(-896990037)
        Me.FourthTargetCheckBox.Size = New System.Drawing.Size(81, 20)
        Me.FourthTargetCheckBox.TabIndex = 27
        Me.FourthTargetCheckBox.Text = StringResolver.ResolveString(-896949661)
        Me.FourthTargetCheckBox.UseVisualStyleBackColor = True
        '
        'FifthTargetCheckBox
        '
        Me.FifthTargetCheckBox.AutoSize = True
        Me.FifthTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FifthTargetCheckBox.Location = New System.Drawing.Point(162, 112)
        Me.FifthTargetCheckBox.Name = StringResolver.ResolveString(-897000753)
        Me.FifthTargetCheckBox.Size = New System.Drawing.Size(78, 20)
        Me.FifthTargetCheckBox.TabIndex = 28
        Me.FifthTargetCheckBox.Text = StringResolver.ResolveString(-896949694)
        Me.FifthTargetCheckBox.UseVisualStyleBackColor = True
        '
        'SixthTargetCheckBox
        '
        Me.SixthTargetCheckBox.AutoSize = True
        Me.SixthTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SixthTargetCheckBox.Location = New System.Drawing.Point(269, 112)
        Me.SixthTargetCheckBox.Name = StringResolver.ResolveString(-897000705)
        Me.SixthTargetCheckBox.Size = New System.Drawing.Size(62, 20)
        Me.SixthTargetCheckBox.TabIndex = 29
        Me.SixthTargetCheckBox.Text = StringResolver.ResolveString(-896968589)
        Me.SixthTargetCheckBox.UseVisualStyleBackColor = True
        '
        'TenthTargetCheckBox
        '
        Me.TenthTargetCheckBox.AutoSize = True
        Me.TenthTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TenthTargetCheckBox.Location = New System.Drawing.Point(194, 138)
        Me.TenthTargetCheckBox.Name = StringResolver.ResolveString(-897000897)
        Me.TenthTargetCheckBox.Size = New System.Drawing.Size(116, 20)
        Me.TenthTargetCheckBox.TabIndex = 38
        Me.TenthTargetCheckBox.Text = StringResolver.ResolveString(-896949628)
        Me.TenthTargetCheckBox.UseVisualStyleBackColor = True
        '
        'NinthTargetCheckBox
        '
        Me.NinthTargetCheckBox.AutoSize = True
        Me.NinthTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NinthTargetCheckBox.Location = New System.Drawing.Point(56, 138)
        Me.NinthTargetCheckBox.Name = StringResolver.ResolveString(-897000945)
        Me.NinthTargetCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.NinthTargetCheckBox.TabIndex = 37
        Me.NinthTargetCheckBox.Text = StringResolver.ResolveString(-896981051)
        Me.NinthTargetCheckBox.UseVisualStyleBackColor = True
        '
        'EighthTargetCheckBox
        '
        Me.EighthTargetCheckBox.AutoSize = True
        Me.EighthTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EighthTargetCheckBox.Location = New System.Drawing.Point(474, 112)
        Me.EighthTargetCheckBox.Name = StringResolver.ResolveString(-897000929)
        Me.EighthTargetCheckBox.Size = New System.Drawing.Size(124, 20)
        Me.EighthTargetCheckBox.TabIndex = 36
        Me.EighthTargetCheckBox.Text = StringResolver.ResolveString(-896981073)
        Me.EighthTargetCheckBox.UseVisualStyleBackColor = True
        '
        'SeventhTargetCheckBox
        '
        Me.SeventhTargetCheckBox.AutoSize = True
        Me.SeventhTargetCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeventhTargetCheckBox.Location = New System.Drawing.Point(337, 112)
        Me.SeventhTargetCheckBox.Name = StringResolver.ResolveString(-897000721)
        Me.SeventhTargetCheckBox.Size = New System.Drawing.Size(133, 20)
        Me.SeventhTargetCheckBox.TabIndex = 35
        Me.SeventhTargetCheckBox.Text = StringResolver.ResolveString(-896949735)
        Me.SeventhTargetCheckBox.UseVisualStyleBackColor = True
        '
        'TargetTabPage7
        '
        Me.TargetTabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage7.Controls.Add(Me.SeventhTargetUserTextBox)
        Me.TargetTabPage7.Controls.Add(Me.SeventhTargetPasswordTextBox)
        Me.TargetTabPage7.Controls.Add(Me.SeventhTargetUserLabel)
        Me.TargetTabPage7.Controls.Add(Me.SeventhTargetPasswordLabel)
        Me.TargetTabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage7.Name = StringResolver.ResolveString(-896988777)
        Me.TargetTabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage7.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage7.TabIndex = 6
        Me.TargetTabPage7.Text = StringResolver.ResolveString(-896988796)
        '
        'TargetTabPage8
        '
        Me.TargetTabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage8.Controls.Add(Me.TenthTargetHintLabel)
        Me.TargetTabPage8.Controls.Add(Me.ProfileComboBox)
        Me.TargetTabPage8.Controls.Add(Me.EighthTargetUserTextBox)
        Me.TargetTabPage8.Controls.Add(Me.EighthTargetPasswordTextBox)
        Me.TargetTabPage8.Controls.Add(Me.EighthTargetUserLabel)
        Me.TargetTabPage8.Controls.Add(Me.EighthTargetPasswordLabel)
        Me.TargetTabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage8.Name = StringResolver.ResolveString(-896988923)
        Me.TargetTabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage8.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage8.TabIndex = 7
        Me.TargetTabPage8.Text = StringResolver.ResolveString(-896981073)
        '
        'TargetTabPage9
        '
        Me.TargetTabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage9.Controls.Add(Me.ProfileLabel)
        Me.TargetTabPage9.Controls.Add(Me.ProfileSecondComboBox)
        Me.TargetTabPage9.Controls.Add(Me.NinthTargetUserTextBox)
        Me.TargetTabPage9.Controls.Add(Me.NinthTargetPasswordTextBox)
        Me.TargetTabPage9.Controls.Add(Me.NinthTargetUserLabel)
        Me.TargetTabPage9.Controls.Add(Me.NinthTargetPasswordLabel)
        Me.TargetTabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage9.Name = StringResolver.ResolveString(-896989441)
        Me.TargetTabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage9.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage9.TabIndex = 8
        Me.TargetTabPage9.Text = StringResolver.ResolveString(-896981051)
        '
        'TargetTabPage10
        '
        Me.TargetTabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TargetTabPage10.Controls.Add(Me.TenthTargetUserTextBox)
        Me.TargetTabPage10.Controls.Add(Me.TenthTargetLabel)
        Me.TargetTabPage10.Controls.Add(Me.TenthTargetFolderTextBox)
        Me.TargetTabPage10.Controls.Add(Me.TenthTargetPasswordTextBox)
        Me.TargetTabPage10.Controls.Add(Me.TenthTargetUserLabel)
        Me.TargetTabPage10.Controls.Add(Me.TenthTargetPasswordLabel)
        Me.TargetTabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TargetTabPage10.Name = StringResolver.ResolveString(-896989312)
        Me.TargetTabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TargetTabPage10.Size = New System.Drawing.Size(685, 159)
        Me.TargetTabPage10.TabIndex = 9
        Me.TargetTabPage10.Text = StringResolver.ResolveString(-897000792)
        '
        'SeventhTargetUserTextBox
        '
        Me.SeventhTargetUserTextBox.Location = New System.Drawing.Point(129, 56)
        Me.SeventhTargetUserTextBox.Name = StringResolver.ResolveString(-896988735)
        Me.SeventhTargetUserTextBox.Size = New System.Drawing.Size(510, 20)
        Me.SeventhTargetUserTextBox.TabIndex = 23
        '
        'SeventhTargetPasswordTextBox
        '
        Me.SeventhTargetPasswordTextBox.Location = New System.Drawing.Point(129, 82)
        Me.SeventhTargetPasswordTextBox.Name = StringResolver.ResolveString(-896988687)
        Me.SeventhTargetPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.SeventhTargetPasswordTextBox.Size = New System.Drawing.Size(510, 20)
        Me.SeventhTargetPasswordTextBox.TabIndex = 24
        '
        'SeventhTargetUserLabel
        '
        Me.SeventhTargetUserLabel.AutoSize = True
        Me.SeventhTargetUserLabel.Location = New System.Drawing.Point(45, 59)
        Me.SeventhTargetUserLabel.Name = StringResolver.ResolveString(-896989364)
        Me.SeventhTargetUserLabel.Size = New System.Drawing.Size(78, 13)
        Me.SeventhTargetUserLabel.TabIndex = 25
        Me.SeventhTargetUserLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'SeventhTargetPasswordLabel
        '
        Me.SeventhTargetPasswordLabel.AutoSize = True
        Me.SeventhTargetPasswordLabel.Location = New System.Drawing.Point(45, 85)
        Me.SeventhTargetPasswordLabel.Name = StringResolver.ResolveString(-896989069)
        Me.SeventhTargetPasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.SeventhTargetPasswordLabel.TabIndex = 26
        Me.SeventhTargetPasswordLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'EighthTargetUserTextBox
        '
        Me.EighthTargetUserTextBox.Location = New System.Drawing.Point(129, 56)
        Me.EighthTargetUserTextBox.Name = StringResolver.ResolveString(-896989509)
        Me.EighthTargetUserTextBox.Size = New System.Drawing.Size(510, 20)
        Me.EighthTargetUserTextBox.TabIndex = 23
        '
        'EighthTargetPasswordTextBox
        '
        Me.EighthTargetPasswordTextBox.Location = New System.Drawing.Point(129, 82)
        Me.EighthTargetPasswordTextBox.Name = StringResolver.ResolveString(-896989525)
        Me.EighthTargetPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EighthTargetPasswordTextBox.Size = New System.Drawing.Size(510, 20)
        Me.EighthTargetPasswordTextBox.TabIndex = 24
        '
        'EighthTargetUserLabel
        '
        Me.EighthTargetUserLabel.AutoSize = True
        Me.EighthTargetUserLabel.Location = New System.Drawing.Point(45, 59)
        Me.EighthTargetUserLabel.Name = StringResolver.ResolveString(-896989087)
        Me.EighthTargetUserLabel.Size = New System.Drawing.Size(78, 13)
        Me.EighthTargetUserLabel.TabIndex = 25
        Me.EighthTargetUserLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'EighthTargetPasswordLabel
        '
        Me.EighthTargetPasswordLabel.AutoSize = True
        Me.EighthTargetPasswordLabel.Location = New System.Drawing.Point(45, 85)
        Me.EighthTargetPasswordLabel.Name = StringResolver.ResolveString(-896988703)
        Me.EighthTargetPasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.EighthTargetPasswordLabel.TabIndex = 26
        Me.EighthTargetPasswordLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'NinthTargetUserTextBox
        '
        Me.NinthTargetUserTextBox.Location = New System.Drawing.Point(129, 56)
        Me.NinthTargetUserTextBox.Name = StringResolver.ResolveString(-896989620)
        Me.NinthTargetUserTextBox.Size = New System.Drawing.Size(510, 20)
        Me.NinthTargetUserTextBox.TabIndex = 23
        '
        'NinthTargetPasswordTextBox
        '
        Me.NinthTargetPasswordTextBox.Location = New System.Drawing.Point(129, 82)
        Me.NinthTargetPasswordTextBox.Name = StringResolver.ResolveString(-896989572)
        Me.NinthTargetPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.NinthTargetPasswordTextBox.Size = New System.Drawing.Size(510, 20)
        Me.NinthTargetPasswordTextBox.TabIndex = 24
        '
        'NinthTargetUserLabel
        '
        Me.NinthTargetUserLabel.AutoSize = True
        Me.NinthTargetUserLabel.Location = New System.Drawing.Point(45, 59)
        Me.NinthTargetUserLabel.Name = StringResolver.ResolveString(-896988905)
        Me.NinthTargetUserLabel.Size = New System.Drawing.Size(78, 13)
        Me.NinthTargetUserLabel.TabIndex = 25
        Me.NinthTargetUserLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'NinthTargetPasswordLabel
        '
        Me.NinthTargetPasswordLabel.AutoSize = True
        Me.NinthTargetPasswordLabel.Location = New System.Drawing.Point(45, 85)
        Me.NinthTargetPasswordLabel.Name = StringResolver.ResolveString(-896989477)
        Me.NinthTargetPasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.NinthTargetPasswordLabel.TabIndex = 26
        Me.NinthTargetPasswordLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'TenthTargetFolderTextBox
        '
        Me.TenthTargetFolderTextBox.Location = New System.Drawing.Point(129, 56)
        Me.TenthTargetFolderTextBox.Name = StringResolver.ResolveString(-896989432)
        Me.TenthTargetFolderTextBox.Size = New System.Drawing.Size(510, 20)
        Me.TenthTargetFolderTextBox.TabIndex = 23
        '
        'TenthTargetPasswordTextBox
        '
        Me.TenthTargetPasswordTextBox.Location = New System.Drawing.Point(129, 82)
        Me.TenthTargetPasswordTextBox.Name = StringResolver.ResolveString(-896989384)
        Me.TenthTargetPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TenthTargetPasswordTextBox.Size = New System.Drawing.Size(510, 20)
        Me.TenthTargetPasswordTextBox.TabIndex = 24
        '
        'TenthTargetUserLabel
        '
        Me.TenthTargetUserLabel.AutoSize = True
        Me.TenthTargetUserLabel.Location = New System.Drawing.Point(45, 59)
        Me.TenthTargetUserLabel.Name = StringResolver.ResolveString(-896989495)
        Me.TenthTargetUserLabel.Size = New System.Drawing.Size(78, 13)
        Me.TenthTargetUserLabel.TabIndex = 25
        Me.TenthTargetUserLabel.Text = StringResolver.ResolveString(-896981143)
        '
        'TenthTargetPasswordLabel
        '
        Me.TenthTargetPasswordLabel.AutoSize = True
        Me.TenthTargetPasswordLabel.Location = New System.Drawing.Point(45, 85)
        Me.TenthTargetPasswordLabel.Name = StringResolver.ResolveString(-896989588)
        Me.TenthTargetPasswordLabel.Size = New System.Drawing.Size(53, 13)
        Me.TenthTargetPasswordLabel.TabIndex = 26
        Me.TenthTargetPasswordLabel.Text = StringResolver.ResolveString(-896981883)
        '
        'TenthTargetUserTextBox
        '
        Me.TenthTargetUserTextBox.Location = New System.Drawing.Point(129, 29)
        Me.TenthTargetUserTextBox.Name = StringResolver.ResolveString(-896989215)
        Me.TenthTargetUserTextBox.Size = New System.Drawing.Size(510, 20)
        Me.TenthTargetUserTextBox.TabIndex = 27
        '
        'TenthTargetLabel
        '
        Me.TenthTargetLabel.AutoSize = True
        Me.TenthTargetLabel.Location = New System.Drawing.Point(45, 32)
        Me.TenthTargetLabel.Name = StringResolver.ResolveString(-896989294)
        Me.TenthTargetLabel.Size = New System.Drawing.Size(32, 13)
        Me.TenthTargetLabel.TabIndex = 28
        Me.TenthTargetLabel.Text = StringResolver.ResolveString(-896989433)
        '
        'TenthTargetHintLabel
        '
        Me.TenthTargetHintLabel.AutoSize = True
        Me.TenthTargetHintLabel.Location = New System.Drawing.Point(45, 32)
        Me.TenthTargetHintLabel.Name = StringResolver.ResolveString(-896989563)
        Me.TenthTargetHintLabel.Size = New System.Drawing.Size(49, 13)
        Me.TenthTargetHintLabel.TabIndex = 30
        Me.TenthTargetHintLabel.Text = StringResolver.ResolveString(-896985205)
        '
        'ProfileComboBox
        '
        Me.ProfileComboBox.FormattingEnabled = True
        Me.ProfileComboBox.Location = New System.Drawing.Point(129, 29)
        Me.ProfileComboBox.Name = StringResolver.ResolveString(-896989557)
        Me.ProfileComboBox.Size = New System.Drawing.Size(121, 21)
        Me.ProfileComboBox.TabIndex = 29
        '
        'ProfileLabel
        '
        Me.ProfileLabel.AutoSize = True
        Me.ProfileLabel.Location = New System.Drawing.Point(45, 32)
        Me.ProfileLabel.Name = StringResolver.ResolveString(-896989400)
        Me.ProfileLabel.Size = New System.Drawing.Size(49, 13)
        Me.ProfileLabel.TabIndex = 30
        Me.ProfileLabel.Text = StringResolver.ResolveString(-896985205)
        '
        'ProfileSecondComboBox
        '
        Me.ProfileSecondComboBox.FormattingEnabled = True
        Me.ProfileSecondComboBox.Location = New System.Drawing.Point(129, 29)
        Me.ProfileSecondComboBox.Name = StringResolver.ResolveString(-896989604)
        Me.ProfileSecondComboBox.Size = New System.Drawing.Size(121, 21)
        Me.ProfileSecondComboBox.TabIndex = 29
        '
        'OwnServerCheckBox
        '
        Me.OwnServerCheckBox.AutoSize = True
        Me.OwnServerCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OwnServerCheckBox.Location = New System.Drawing.Point(152, 42)
        Me.OwnServerCheckBox.Name = StringResolver.ResolveString(-896949612)
        Me.OwnServerCheckBox.Size = New System.Drawing.Size(95, 17)
        Me.OwnServerCheckBox.TabIndex = 23
        Me.OwnServerCheckBox.Text = StringResolver.ResolveString(-896949628)
        Me.OwnServerCheckBox.UseVisualStyleBackColor = True
        '
        'OtherOptionTwoCheckBox
        '
        Me.OtherOptionTwoCheckBox.AutoSize = True
        Me.OtherOptionTwoCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherOptionTwoCheckBox.Location = New System.Drawing.Point(15, 42)
        Me.OtherOptionTwoCheckBox.Name = StringResolver.ResolveString(-896949581)
        Me.OtherOptionTwoCheckBox.Size = New System.Drawing.Size(102, 17)
        Me.OtherOptionTwoCheckBox.TabIndex = 22
        Me.OtherOptionTwoCheckBox.Text = StringResolver.ResolveString(-896981051)
        Me.OtherOptionTwoCheckBox.UseVisualStyleBackColor = True
        '
        'OtherOptionOneCheckBox
        '
        Me.OtherOptionOneCheckBox.AutoSize = True
        Me.OtherOptionOneCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherOptionOneCheckBox.Location = New System.Drawing.Point(507, 19)
        Me.OtherOptionOneCheckBox.Name = StringResolver.ResolveString(-896949561)
        Me.OtherOptionOneCheckBox.Size = New System.Drawing.Size(102, 17)
        Me.OtherOptionOneCheckBox.TabIndex = 21
        Me.OtherOptionOneCheckBox.Text = StringResolver.ResolveString(-896981073)
        Me.OtherOptionOneCheckBox.UseVisualStyleBackColor = True
        '
        'ExtraCheckBox
        '
        Me.ExtraCheckBox.AutoSize = True
        Me.ExtraCheckBox.Font = New System.Drawing.Font(StringResolver.ResolveString(-896947913), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExtraCheckBox.Location = New System.Drawing.Point(445, 19)
        Me.ExtraCheckBox.Name = StringResolver.ResolveString(-896949525)
        Me.ExtraCheckBox.Size = New System.Drawing.Size(56, 17)
        Me.ExtraCheckBox.TabIndex = 20
        Me.ExtraCheckBox.Text = StringResolver.ResolveString(-897000914)
        Me.ExtraCheckBox.UseVisualStyleBackColor = True
        '
        'BackupTargetsPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TenthTargetCheckBox)
        Me.Controls.Add(Me.NinthTargetCheckBox)
        Me.Controls.Add(Me.EighthTargetCheckBox)
        Me.Controls.Add(Me.SeventhTargetCheckBox)
        Me.Controls.Add(Me.SixthTargetCheckBox)
        Me.Controls.Add(Me.FifthTargetCheckBox)
        Me.Controls.Add(Me.FourthTargetCheckBox)
        Me.Controls.Add(Me.ZipGroupBox)
        Me.Controls.Add(Me.ServicesGroupBox)
        Me.Controls.Add(Me.ThirdTargetCheckBox)
        Me.Controls.Add(Me.SecondTargetCheckBox)
        Me.Controls.Add(Me.FirstTargetCheckBox)
        Me.Controls.Add(Me.TargetTabControl)
        Me.Controls.Add(Me.TitleLabel)
        Me.Name = StringResolver.ResolveString(-897000629)
        Me.Size = New System.Drawing.Size(791, 606)
        Me.ZipGroupBox.ResumeLayout(False)
        Me.ZipGroupBox.PerformLayout()
        Me.ServicesGroupBox.ResumeLayout(False)
        Me.ServicesGroupBox.PerformLayout()
        Me.TargetTabControl.ResumeLayout(False)
        Me.TargetTabPage1.ResumeLayout(False)
        Me.TargetTabPage1.PerformLayout()
        Me.TargetTabPage2.ResumeLayout(False)
        Me.TargetTabPage2.PerformLayout()
        Me.TargetTabPage3.ResumeLayout(False)
        Me.TargetTabPage3.PerformLayout()
        Me.TargetTabPage4.ResumeLayout(False)
        Me.TargetTabPage4.PerformLayout()
        Me.TargetTabPage5.ResumeLayout(False)
        Me.TargetTabPage5.PerformLayout()
        Me.TargetTabPage6.ResumeLayout(False)
        Me.TargetTabPage6.PerformLayout()
        Me.TargetTabPage7.ResumeLayout(False)
        Me.TargetTabPage7.PerformLayout()
        Me.TargetTabPage8.ResumeLayout(False)
        Me.TargetTabPage8.PerformLayout()
        Me.TargetTabPage9.ResumeLayout(False)
        Me.TargetTabPage9.PerformLayout()
        Me.TargetTabPage10.ResumeLayout(False)
        Me.TargetTabPage10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ZipGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ServicesGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ServicesNoteLabel As System.Windows.Forms.Label
    Friend WithEvents ZipNoteLabel As System.Windows.Forms.Label
    Friend WithEvents RcloneCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TdesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DesNoteLabel As System.Windows.Forms.Label
    Friend WithEvents RijndaelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordNoteLabel As System.Windows.Forms.Label
    Friend WithEvents DropboxCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LocalCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FtpCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ThirdTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SecondTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FirstTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TargetTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TargetTabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TestFtpButton As System.Windows.Forms.Button
    Friend WithEvents TestStatusLabel As System.Windows.Forms.Label
    Friend WithEvents HelpLinkLabel As System.Windows.Forms.Label
    Friend WithEvents AddressHintLabel As System.Windows.Forms.Label
    Friend WithEvents HostTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HostHintLabel As System.Windows.Forms.Label
    Friend WithEvents UserNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserNameLabel As System.Windows.Forms.Label
    Friend WithEvents FtpPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FtpPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents PortTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HostLabel As System.Windows.Forms.Label
    Friend WithEvents RetryLabel As System.Windows.Forms.Label
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents RemotePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RemotePathLabel As System.Windows.Forms.Label
    Friend WithEvents FileNameLabel As System.Windows.Forms.Label
    Friend WithEvents TargetTabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LocalPathLabel As System.Windows.Forms.Label
    Friend WithEvents BrowseLocalButton As System.Windows.Forms.Button
    Friend WithEvents LocalHintLabel As System.Windows.Forms.Label
    Friend WithEvents OpenWebsiteButton As System.Windows.Forms.Button
    Friend WithEvents TargetTabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents DropboxHintLabel As System.Windows.Forms.Label
    Friend WithEvents DropboxNoteLabel As System.Windows.Forms.Label
    Friend WithEvents DropboxPathLabel As System.Windows.Forms.Label
    Friend WithEvents DropboxKeyLabel As System.Windows.Forms.Label
    Friend WithEvents DropboxFolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents IncrementalCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CloudMeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FourthTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TargetTabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CloudMeUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CloudMePasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CloudMeUserLabel As System.Windows.Forms.Label
    Friend WithEvents CloudMePasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TargetTabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents FifthTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FifthTargetUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FifthTargetPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FifthTargetUserLabel As System.Windows.Forms.Label
    Friend WithEvents FifthTargetPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents OnlineCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TargetTabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents SixthTargetUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SixthTargetPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SixthTargetUserLabel As System.Windows.Forms.Label
    Friend WithEvents SixthTargetPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents SixthTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StratoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TenthTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NinthTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EighthTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SeventhTargetCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TargetTabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents SeventhTargetUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SeventhTargetPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SeventhTargetUserLabel As System.Windows.Forms.Label
    Friend WithEvents SeventhTargetPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TargetTabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents EighthTargetUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EighthTargetPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EighthTargetUserLabel As System.Windows.Forms.Label
    Friend WithEvents EighthTargetPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TargetTabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents NinthTargetUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NinthTargetPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NinthTargetUserLabel As System.Windows.Forms.Label
    Friend WithEvents NinthTargetPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TargetTabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TenthTargetUserTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TenthTargetLabel As System.Windows.Forms.Label
    Friend WithEvents TenthTargetFolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TenthTargetPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TenthTargetUserLabel As System.Windows.Forms.Label
    Friend WithEvents TenthTargetPasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TenthTargetHintLabel As System.Windows.Forms.Label
    Friend WithEvents ProfileComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ProfileLabel As System.Windows.Forms.Label
    Friend WithEvents ProfileSecondComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents OwnServerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OtherOptionTwoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OtherOptionOneCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ExtraCheckBox As System.Windows.Forms.CheckBox
End Class
