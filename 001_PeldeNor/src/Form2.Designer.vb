Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows-Formular-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.LabelControl01 = New System.Windows.Forms.Label()
        Me.LabelControl10 = New System.Windows.Forms.Label()
        Me.LabelControl11 = New System.Windows.Forms.Label()
        Me.LabelControl12 = New System.Windows.Forms.Label()
        Me.LabelControl13 = New System.Windows.Forms.Label()
        Me.LabelControl14 = New System.Windows.Forms.Label()
        Me.LabelControl08 = New System.Windows.Forms.Label()
        Me.LabelControl02 = New System.Windows.Forms.Label()
        Me.TextBoxControl01 = New System.Windows.Forms.TextBox()
        Me.LabelControl03 = New System.Windows.Forms.Label()
        Me.LabelControl04 = New System.Windows.Forms.Label()
        Me.LabelControl05 = New System.Windows.Forms.Label()
        Me.LabelControl06 = New System.Windows.Forms.Label()
        Me.TextBoxControl02 = New System.Windows.Forms.TextBox()
        Me.TextBoxControl03 = New System.Windows.Forms.TextBox()
        Me.TextBoxControl04 = New System.Windows.Forms.TextBox()
        Me.TextBoxControl05 = New System.Windows.Forms.TextBox()
        Me.LabelControl09 = New System.Windows.Forms.Label()
        Me.TextBoxControl06 = New System.Windows.Forms.TextBox()
        Me.LabelControl07 = New System.Windows.Forms.Label()
        Me.ButtonControl01 = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.LabelControl15 = New System.Windows.Forms.Label()
        Me.LabelControl16 = New System.Windows.Forms.Label()
        Me.ButtonControl02 = New System.Windows.Forms.Button()
        Me.ButtonControl03 = New System.Windows.Forms.Button()
        Me.GroupBoxControl01 = New System.Windows.Forms.GroupBox()
        Me.Cbeigener = New System.Windows.Forms.CheckBox()
        Me.Cbverschiedene2 = New System.Windows.Forms.CheckBox()
        Me.Cbverschiedene1 = New System.Windows.Forms.CheckBox()
        Me.Cb1und1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl14 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl13 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl12 = New System.Windows.Forms.CheckBox()
        Me.LabelControl20 = New System.Windows.Forms.Label()
        Me.LabelControl19 = New System.Windows.Forms.Label()
        Me.CheckBoxControl06 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl07 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl05 = New System.Windows.Forms.CheckBox()
        Me.LabelControl18 = New System.Windows.Forms.Label()
        Me.CheckBoxControl01 = New System.Windows.Forms.CheckBox()
        Me.TextBoxControl07 = New System.Windows.Forms.TextBox()
        Me.LabelControl17 = New System.Windows.Forms.Label()
        Me.CheckBoxControl04 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl02 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl03 = New System.Windows.Forms.CheckBox()
        Me.LabelControl22 = New System.Windows.Forms.Label()
        Me.LabelControl23 = New System.Windows.Forms.Label()
        Me.LabelControl21 = New System.Windows.Forms.Label()
        Me.ButtonControl04 = New System.Windows.Forms.Button()
        Me.BackupWorker = New System.ComponentModel.BackgroundWorker()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControlControl01 = New System.Windows.Forms.TabControl()
        Me.TabPageControl01 = New System.Windows.Forms.TabPage()
        Me.Cbftpversion = New System.Windows.Forms.CheckBox()
        Me.TabPageControl02 = New System.Windows.Forms.TabPage()
        Me.Cbdropboxversion = New System.Windows.Forms.CheckBox()
        Me.TabPageControl03 = New System.Windows.Forms.TabPage()
        Me.Cblokalversion = New System.Windows.Forms.CheckBox()
        Me.LabelControl25 = New System.Windows.Forms.Label()
        Me.TabPageControl04 = New System.Windows.Forms.TabPage()
        Me.Cbcloudmeversion = New System.Windows.Forms.CheckBox()
        Me.TextBoxControl08 = New System.Windows.Forms.TextBox()
        Me.TextBoxControl09 = New System.Windows.Forms.TextBox()
        Me.LabelControl28 = New System.Windows.Forms.Label()
        Me.LabelControl29 = New System.Windows.Forms.Label()
        Me.TabPageControl05 = New System.Windows.Forms.TabPage()
        Me.Cbtonlineversion = New System.Windows.Forms.CheckBox()
        Me.TextBoxControl10 = New System.Windows.Forms.TextBox()
        Me.TextBoxControl11 = New System.Windows.Forms.TextBox()
        Me.LabelControl30 = New System.Windows.Forms.Label()
        Me.LabelControl31 = New System.Windows.Forms.Label()
        Me.TabPageControl06 = New System.Windows.Forms.TabPage()
        Me.Cbstratoversion = New System.Windows.Forms.CheckBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Cb1u1version = New System.Windows.Forms.CheckBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Cbverschiedene1version = New System.Windows.Forms.CheckBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Cbverschiedene2version = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Cbeigenerversion = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LabelControl24 = New System.Windows.Forms.Label()
        Me.GroupBoxControl02 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxControl08 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxControl03 = New System.Windows.Forms.GroupBox()
        Me.GroupBoxControl04 = New System.Windows.Forms.GroupBox()
        Me.LabelControl26 = New System.Windows.Forms.Label()
        Me.LabelControl27 = New System.Windows.Forms.Label()
        Me.NumericInputControl01 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxControl09 = New System.Windows.Forms.CheckBox()
        Me.GroupBoxControl05 = New System.Windows.Forms.GroupBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl10 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxControl11 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Tbsmspasswort = New System.Windows.Forms.TextBox()
        Me.Tbsmsbenutzer = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBoxControl12 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Tbemail = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Cbsms = New System.Windows.Forms.CheckBox()
        Me.Cbemail = New System.Windows.Forms.CheckBox()
        Me.GroupBoxControl01.SuspendLayout()
        Me.TabControlControl01.SuspendLayout()
        Me.TabPageControl01.SuspendLayout()
        Me.TabPageControl02.SuspendLayout()
        Me.TabPageControl03.SuspendLayout()
        Me.TabPageControl04.SuspendLayout()
        Me.TabPageControl05.SuspendLayout()
        Me.TabPageControl06.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBoxControl02.SuspendLayout()
        Me.GroupBoxControl03.SuspendLayout()
        Me.GroupBoxControl04.SuspendLayout()
        CType(Me.NumericInputControl01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxControl05.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelControl01
        '
        Me.LabelControl01.AutoSize = True
        Me.LabelControl01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl01.Location = New System.Drawing.Point(34, 9)
        Me.LabelControl01.Name = "lbl_ver_summary"
        Me.LabelControl01.Size = New System.Drawing.Size(144, 16)
        Me.LabelControl01.TabIndex = 0
        Me.LabelControl01.Text = "Zusammenfassung"
        '
        'LabelControl10
        '
        Me.LabelControl10.AutoSize = True
        Me.LabelControl10.Location = New System.Drawing.Point(180, 164)
        Me.LabelControl10.Name = "lbl_ftp_server"
        Me.LabelControl10.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl10.TabIndex = 15
        Me.LabelControl10.Text = "FTP-Server:"
        Me.LabelControl10.Visible = False
        '
        'LabelControl11
        '
        Me.LabelControl11.AutoSize = True
        Me.LabelControl11.Location = New System.Drawing.Point(504, 108)
        Me.LabelControl11.Name = "lbl_ftp_port"
        Me.LabelControl11.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl11.TabIndex = 14
        Me.LabelControl11.Text = "21"
        '
        'LabelControl12
        '
        Me.LabelControl12.AutoSize = True
        Me.LabelControl12.Location = New System.Drawing.Point(504, 82)
        Me.LabelControl12.Name = "lbl_ftp_user"
        Me.LabelControl12.Size = New System.Drawing.Size(113, 13)
        Me.LabelControl12.TabIndex = 13
        Me.LabelControl12.Text = "FTP-Server-Username"
        '
        'LabelControl13
        '
        Me.LabelControl13.AutoSize = True
        Me.LabelControl13.Location = New System.Drawing.Point(504, 56)
        Me.LabelControl13.Name = "lbl_ftp_pass"
        Me.LabelControl13.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl13.TabIndex = 12
        Me.LabelControl13.Text = "Porjekt"
        '
        'LabelControl14
        '
        Me.LabelControl14.AutoSize = True
        Me.LabelControl14.Location = New System.Drawing.Point(504, 30)
        Me.LabelControl14.Name = "lbl_ftp_version"
        Me.LabelControl14.Size = New System.Drawing.Size(96, 13)
        Me.LabelControl14.TabIndex = 11
        Me.LabelControl14.Text = "Aktuelle Version:"
        '
        'LabelControl08
        '
        Me.LabelControl08.AutoSize = True
        Me.LabelControl08.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl08.Location = New System.Drawing.Point(504, 10)
        Me.LabelControl08.Name = "lbl_ftp_logfile"
        Me.LabelControl08.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl08.TabIndex = 10
        Me.LabelControl08.Text = "Logfile:"
        '
        'LabelControl02
        '
        Me.LabelControl02.AutoSize = True
        Me.LabelControl02.Location = New System.Drawing.Point(88, 168)
        Me.LabelControl02.Name = "lbl_ftp_backupcomment"
        Me.LabelControl02.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl02.TabIndex = 9
        Me.LabelControl02.Text = "Kommentar:"
        Me.LabelControl02.Visible = False
        '
        'TextBoxControl01
        '
        Me.TextBoxControl01.Location = New System.Drawing.Point(156, 161)
        Me.TextBoxControl01.Name = "txt_ftp_server"
        Me.TextBoxControl01.Size = New System.Drawing.Size(18, 20)
        Me.TextBoxControl01.TabIndex = 8
        Me.TextBoxControl01.Visible = False
        '
        'LabelControl03
        '
        Me.LabelControl03.AutoSize = True
        Me.LabelControl03.Location = New System.Drawing.Point(17, 108)
        Me.LabelControl03.Name = "lbl_mysql_port"
        Me.LabelControl03.Size = New System.Drawing.Size(29, 13)
        Me.LabelControl03.TabIndex = 7
        Me.LabelControl03.Text = "Port:"
        '
        'LabelControl04
        '
        Me.LabelControl04.AutoSize = True
        Me.LabelControl04.Location = New System.Drawing.Point(17, 82)
        Me.LabelControl04.Name = "lbl_mysql_user"
        Me.LabelControl04.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl04.TabIndex = 6
        Me.LabelControl04.Text = "Username"
        '
        'LabelControl05
        '
        Me.LabelControl05.AutoSize = True
        Me.LabelControl05.Location = New System.Drawing.Point(17, 56)
        Me.LabelControl05.Name = "lbl_mysql_pass"
        Me.LabelControl05.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl05.TabIndex = 5
        Me.LabelControl05.Text = "Passwordhash"
        '
        'LabelControl06
        '
        Me.LabelControl06.AutoSize = True
        Me.LabelControl06.Location = New System.Drawing.Point(17, 30)
        Me.LabelControl06.Name = "lbl_mysql_Database"
        Me.LabelControl06.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl06.TabIndex = 4
        Me.LabelControl06.Text = "Server:"
        '
        'TextBoxControl02
        '
        Me.TextBoxControl02.Location = New System.Drawing.Point(101, 105)
        Me.TextBoxControl02.Name = "txt_ftp_port"
        Me.TextBoxControl02.Size = New System.Drawing.Size(39, 20)
        Me.TextBoxControl02.TabIndex = 3
        Me.TextBoxControl02.Text = "21"
        '
        'TextBoxControl03
        '
        Me.TextBoxControl03.Location = New System.Drawing.Point(101, 79)
        Me.TextBoxControl03.Name = "btn_ver_logfile"
        Me.TextBoxControl03.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxControl03.Size = New System.Drawing.Size(388, 20)
        Me.TextBoxControl03.TabIndex = 2
        '
        'TextBoxControl04
        '
        Me.TextBoxControl04.Location = New System.Drawing.Point(101, 53)
        Me.TextBoxControl04.Name = "txt_backup_ftp_pass"
        Me.TextBoxControl04.Size = New System.Drawing.Size(388, 20)
        Me.TextBoxControl04.TabIndex = 1
        '
        'TextBoxControl05
        '
        Me.TextBoxControl05.Location = New System.Drawing.Point(101, 27)
        Me.TextBoxControl05.Name = "txt_backup_ftp_server"
        Me.TextBoxControl05.Size = New System.Drawing.Size(388, 20)
        Me.TextBoxControl05.TabIndex = 0
        '
        'LabelControl09
        '
        Me.LabelControl09.AutoSize = True
        Me.LabelControl09.Location = New System.Drawing.Point(492, 56)
        Me.LabelControl09.Name = "lbl_ver_recheck"
        Me.LabelControl09.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl09.TabIndex = 2
        Me.LabelControl09.Text = "Prüfung: "
        '
        'TextBoxControl06
        '
        Me.TextBoxControl06.Location = New System.Drawing.Point(89, 53)
        Me.TextBoxControl06.Name = "txt_backup_zip_ffmpeg"
        Me.TextBoxControl06.Size = New System.Drawing.Size(388, 20)
        Me.TextBoxControl06.TabIndex = 1
        '
        'LabelControl07
        '
        Me.LabelControl07.AutoSize = True
        Me.LabelControl07.Location = New System.Drawing.Point(14, 56)
        Me.LabelControl07.Name = "lbl_backup_zip_ffmpeg"
        Me.LabelControl07.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl07.TabIndex = 0
        Me.LabelControl07.Text = "Host:"
        '
        'ButtonControl01
        '
        Me.ButtonControl01.Location = New System.Drawing.Point(544, 771)
        Me.ButtonControl01.Name = "ButtonControl01"
        Me.ButtonControl01.Size = New System.Drawing.Size(161, 23)
        Me.ButtonControl01.TabIndex = 3
        Me.ButtonControl01.Text = "ButtonControl01"
        Me.ButtonControl01.UseVisualStyleBackColor = True
        '
        'LabelControl15
        '
        Me.LabelControl15.AutoSize = True
        Me.LabelControl15.Location = New System.Drawing.Point(32, 77)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl15.TabIndex = 3
        Me.LabelControl15.Text = "LabelControl15"
        '
        'LabelControl16
        '
        Me.LabelControl16.AutoSize = True
        Me.LabelControl16.Location = New System.Drawing.Point(32, 48)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl16.TabIndex = 2
        Me.LabelControl16.Text = "LabelControl16"
        '
        'ButtonControl03
        '
        Me.ButtonControl03.Location = New System.Drawing.Point(116, 43)
        Me.ButtonControl03.Name = "btn_backup_label_del"
        Me.ButtonControl03.Size = New System.Drawing.Size(208, 23)
        Me.ButtonControl03.TabIndex = 1
        Me.ButtonControl03.Text = "Backups löschen"
        Me.ButtonControl03.UseVisualStyleBackColor = True
        '
        'ButtonControl02
        '
        Me.ButtonControl02.Location = New System.Drawing.Point(116, 72)
        Me.ButtonControl02.Name = "ButtonControl02"
        Me.ButtonControl02.Size = New System.Drawing.Size(208, 23)
        Me.ButtonControl02.TabIndex = 0
        Me.ButtonControl02.Text = "ButtonControl02"
        Me.ButtonControl02.UseVisualStyleBackColor = True
        '
        'GroupBoxControl01
        '
        Me.GroupBoxControl01.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxControl01.Controls.Add(Me.Cbeigener)
        Me.GroupBoxControl01.Controls.Add(Me.Cbverschiedene2)
        Me.GroupBoxControl01.Controls.Add(Me.Cbverschiedene1)
        Me.GroupBoxControl01.Controls.Add(Me.Cb1und1)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl14)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl13)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl12)
        Me.GroupBoxControl01.Controls.Add(Me.LabelControl20)
        Me.GroupBoxControl01.Controls.Add(Me.LabelControl19)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl06)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl07)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl05)
        Me.GroupBoxControl01.Controls.Add(Me.LabelControl18)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl01)
        Me.GroupBoxControl01.Controls.Add(Me.TextBoxControl07)
        Me.GroupBoxControl01.Controls.Add(Me.LabelControl17)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl04)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl02)
        Me.GroupBoxControl01.Controls.Add(Me.CheckBoxControl03)
        Me.GroupBoxControl01.Location = New System.Drawing.Point(37, 241)
        Me.GroupBoxControl01.Name = "gb_verify"
        Me.GroupBoxControl01.Size = New System.Drawing.Size(666, 143)
        Me.GroupBoxControl01.TabIndex = 5
        Me.GroupBoxControl01.TabStop = False
        Me.GroupBoxControl01.Text = "Überprüfung"
        '
        'Cbeigener
        '
        Me.Cbeigener.AutoSize = True
        Me.Cbeigener.Location = New System.Drawing.Point(263, 42)
        Me.Cbeigener.Name = "cb_ver_ftp"
        Me.Cbeigener.Size = New System.Drawing.Size(95, 17)
        Me.Cbeigener.TabIndex = 18
        Me.Cbeigener.Text = "FTP - Zugriff"
        Me.Cbeigener.UseVisualStyleBackColor = True
        '
        'Cbverschiedene2
        '
        Me.Cbverschiedene2.AutoSize = True
        Me.Cbverschiedene2.Location = New System.Drawing.Point(132, 42)
        Me.Cbverschiedene2.Name = "cb_ver_ftp_pass"
        Me.Cbverschiedene2.Size = New System.Drawing.Size(102, 17)
        Me.Cbverschiedene2.TabIndex = 17
        Me.Cbverschiedene2.Text = "FTP - Password"
        Me.Cbverschiedene2.UseVisualStyleBackColor = True
        '
        'Cbverschiedene1
        '
        Me.Cbverschiedene1.AutoSize = True
        Me.Cbverschiedene1.Location = New System.Drawing.Point(15, 42)
        Me.Cbverschiedene1.Name = "cb_ver_ftp_user"
        Me.Cbverschiedene1.Size = New System.Drawing.Size(102, 17)
        Me.Cbverschiedene1.TabIndex = 16
        Me.Cbverschiedene1.Text = "FTP - Username"
        Me.Cbverschiedene1.UseVisualStyleBackColor = True
        '
        'Cb1und1
        '
        Me.Cb1und1.AutoSize = True
        Me.Cb1und1.Location = New System.Drawing.Point(483, 19)
        Me.Cb1und1.Name = "cb_ver_ftp_server"
        Me.Cb1und1.Size = New System.Drawing.Size(111, 17)
        Me.Cb1und1.TabIndex = 15
        Me.Cb1und1.Text = "FTP - Server Ping"
        Me.Cb1und1.UseVisualStyleBackColor = True
        '
        'CheckBoxControl14
        '
        Me.CheckBoxControl14.AutoSize = True
        Me.CheckBoxControl14.Location = New System.Drawing.Point(385, 19)
        Me.CheckBoxControl14.Name = "cb_ver_mysql_port"
        Me.CheckBoxControl14.Size = New System.Drawing.Size(92, 17)
        Me.CheckBoxControl14.TabIndex = 14
        Me.CheckBoxControl14.Text = "MySQL - Port"
        Me.CheckBoxControl14.UseVisualStyleBackColor = True
        '
        'CheckBoxControl13
        '
        Me.CheckBoxControl13.AutoSize = True
        Me.CheckBoxControl13.Location = New System.Drawing.Point(313, 19)
        Me.CheckBoxControl13.Name = "lbl_ver_verify_lastrun"
        Me.CheckBoxControl13.Size = New System.Drawing.Size(66, 17)
        Me.CheckBoxControl13.TabIndex = 13
        Me.CheckBoxControl13.Text = "MySQL - DB"
        Me.CheckBoxControl13.UseVisualStyleBackColor = True
        '
        'CheckBoxControl12
        '
        Me.CheckBoxControl12.AutoSize = True
        Me.CheckBoxControl12.Location = New System.Drawing.Point(239, 19)
        Me.CheckBoxControl12.Name = "lbl_ver_verify"
        Me.CheckBoxControl12.Size = New System.Drawing.Size(68, 17)
        Me.CheckBoxControl12.TabIndex = 12
        Me.CheckBoxControl12.Text = "MySQL - PW"
        Me.CheckBoxControl12.UseVisualStyleBackColor = True
        '
        'LabelControl20
        '
        Me.LabelControl20.AutoSize = True
        Me.LabelControl20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl20.Location = New System.Drawing.Point(30, 122)
        Me.LabelControl20.Name = "cb_ver_mysql_pass"
        Me.LabelControl20.Size = New System.Drawing.Size(49, 12)
        Me.LabelControl20.TabIndex = 11
        Me.LabelControl20.Text = "PW-Hash"
        '
        'LabelControl19
        '
        Me.LabelControl19.AutoSize = True
        Me.LabelControl19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl19.Location = New System.Drawing.Point(576, 70)
        Me.LabelControl19.Name = "cb_ver_mysql"
        Me.LabelControl19.Size = New System.Drawing.Size(84, 12)
        Me.LabelControl19.TabIndex = 10
        Me.LabelControl19.Text = "MySQL - Label"
        '
        'CheckBoxControl06
        '
        Me.CheckBoxControl06.AutoSize = True
        Me.CheckBoxControl06.Location = New System.Drawing.Point(387, 109)
        Me.CheckBoxControl06.Name = "cb_ver_mysql_user"
        Me.CheckBoxControl06.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxControl06.TabIndex = 9
        Me.CheckBoxControl06.Text = "MySQL - User"
        Me.CheckBoxControl06.UseVisualStyleBackColor = True
        '
        'CheckBoxControl07
        '
        Me.CheckBoxControl07.AutoSize = True
        Me.CheckBoxControl07.Location = New System.Drawing.Point(271, 109)
        Me.CheckBoxControl07.Name = "lbl_ver_recheck_seconds"
        Me.CheckBoxControl07.Size = New System.Drawing.Size(92, 17)
        Me.CheckBoxControl07.TabIndex = 8
        Me.CheckBoxControl07.Text = "FTP - Zeichnung"
        Me.CheckBoxControl07.UseVisualStyleBackColor = True
        '
        'CheckBoxControl05
        '
        Me.CheckBoxControl05.AutoSize = True
        Me.CheckBoxControl05.Location = New System.Drawing.Point(167, 109)
        Me.CheckBoxControl05.Name = "txt_ver_recheck_every"
        Me.CheckBoxControl05.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxControl05.TabIndex = 7
        Me.CheckBoxControl05.Text = "Anmeldedaten"
        Me.CheckBoxControl05.UseVisualStyleBackColor = True
        '
        'LabelControl18
        '
        Me.LabelControl18.AutoSize = True
        Me.LabelControl18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl18.Location = New System.Drawing.Point(12, 93)
        Me.LabelControl18.Name = "lbl_table_comment"
        Me.LabelControl18.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl18.TabIndex = 6
        Me.LabelControl18.Text = "Kommentar:"
        '
        'CheckBoxControl01
        '
        Me.CheckBoxControl01.AutoSize = True
        Me.CheckBoxControl01.Location = New System.Drawing.Point(15, 109)
        Me.CheckBoxControl01.Name = "CheckBoxControl01"
        Me.CheckBoxControl01.Size = New System.Drawing.Size(140, 17)
        Me.CheckBoxControl01.TabIndex = 5
        Me.CheckBoxControl01.Text = "CheckBoxControl01"
        Me.CheckBoxControl01.UseVisualStyleBackColor = True
        '
        'TextBoxControl07
        '
        Me.TextBoxControl07.Location = New System.Drawing.Point(77, 67)
        Me.TextBoxControl07.MaxLength = 255
        Me.TextBoxControl07.Name = "txt_ver_mysql_user"
        Me.TextBoxControl07.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxControl07.Size = New System.Drawing.Size(499, 20)
        Me.TextBoxControl07.TabIndex = 4
        '
        'LabelControl17
        '
        Me.LabelControl17.AutoSize = True
        Me.LabelControl17.Location = New System.Drawing.Point(12, 70)
        Me.LabelControl17.Name = "txt_ver_mysql_pass"
        Me.LabelControl17.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl17.TabIndex = 3
        Me.LabelControl17.Text = "Username"
        '
        'CheckBoxControl04
        '
        Me.CheckBoxControl04.AutoSize = True
        Me.CheckBoxControl04.Location = New System.Drawing.Point(167, 19)
        Me.CheckBoxControl04.Name = "txt_ver_mysql_db"
        Me.CheckBoxControl04.Size = New System.Drawing.Size(66, 17)
        Me.CheckBoxControl04.TabIndex = 2
        Me.CheckBoxControl04.Text = "MySQL - DB"
        Me.CheckBoxControl04.UseVisualStyleBackColor = True
        '
        'CheckBoxControl02
        '
        Me.CheckBoxControl02.AutoSize = True
        Me.CheckBoxControl02.Location = New System.Drawing.Point(77, 19)
        Me.CheckBoxControl02.Name = "txt_ver_mysql_port"
        Me.CheckBoxControl02.Size = New System.Drawing.Size(84, 17)
        Me.CheckBoxControl02.TabIndex = 1
        Me.CheckBoxControl02.Text = "MySQL - Info"
        Me.CheckBoxControl02.UseVisualStyleBackColor = True
        '
        'CheckBoxControl03
        '
        Me.CheckBoxControl03.AutoSize = True
        Me.CheckBoxControl03.Location = New System.Drawing.Point(15, 19)
        Me.CheckBoxControl03.Name = "cb_zip_exefolder"
        Me.CheckBoxControl03.Size = New System.Drawing.Size(46, 17)
        Me.CheckBoxControl03.TabIndex = 0
        Me.CheckBoxControl03.Text = "7 Zip"
        Me.CheckBoxControl03.UseVisualStyleBackColor = True
        '
        'LabelControl22
        '
        Me.LabelControl22.AutoSize = True
        Me.LabelControl22.Location = New System.Drawing.Point(20, 43)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl22.TabIndex = 16
        Me.LabelControl22.Text = "lbl_backup_ftp_server"
        Me.LabelControl22.Visible = False
        '
        'LabelControl23
        '
        Me.LabelControl23.AutoSize = True
        Me.LabelControl23.Location = New System.Drawing.Point(20, 46)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl23.TabIndex = 15
        Me.LabelControl23.Text = "lbl_ver_file_backup"
        Me.LabelControl23.Visible = False
        '
        'LabelControl21
        '
        Me.LabelControl21.AutoSize = True
        Me.LabelControl21.Location = New System.Drawing.Point(20, 33)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl21.TabIndex = 14
        Me.LabelControl21.Text = "LabelControl21"
        '
        'ButtonControl04
        '
        Me.ButtonControl04.Location = New System.Drawing.Point(167, 23)
        Me.ButtonControl04.Name = "ButtonControl04"
        Me.ButtonControl04.Size = New System.Drawing.Size(275, 23)
        Me.ButtonControl04.TabIndex = 13
        Me.ButtonControl04.Text = "ButtonControl04"
        Me.ButtonControl04.UseVisualStyleBackColor = True
        '
        'BackupWorker
        '
        Me.BackupWorker.WorkerSupportsCancellation = True
        '
        'TabControlControl01
        '
        Me.TabControlControl01.Controls.Add(Me.TabPageControl01)
        Me.TabControlControl01.Controls.Add(Me.TabPageControl02)
        Me.TabControlControl01.Controls.Add(Me.TabPageControl03)
        Me.TabControlControl01.Controls.Add(Me.TabPageControl04)
        Me.TabControlControl01.Controls.Add(Me.TabPageControl05)
        Me.TabControlControl01.Controls.Add(Me.TabPageControl06)
        Me.TabControlControl01.Controls.Add(Me.TabPage7)
        Me.TabControlControl01.Controls.Add(Me.TabPage8)
        Me.TabControlControl01.Controls.Add(Me.TabPage9)
        Me.TabControlControl01.Controls.Add(Me.TabPage10)
        Me.TabControlControl01.HotTrack = True
        Me.TabControlControl01.Location = New System.Drawing.Point(37, 28)
        Me.TabControlControl01.Name = "tc_settings"
        Me.TabControlControl01.SelectedIndex = 0
        Me.TabControlControl01.Size = New System.Drawing.Size(666, 185)
        Me.TabControlControl01.TabIndex = 6
        '
        'TabPageControl01
        '
        Me.TabPageControl01.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageControl01.Controls.Add(Me.Cbftpversion)
        Me.TabPageControl01.Controls.Add(Me.LabelControl10)
        Me.TabPageControl01.Controls.Add(Me.LabelControl08)
        Me.TabPageControl01.Controls.Add(Me.LabelControl11)
        Me.TabPageControl01.Controls.Add(Me.TextBoxControl05)
        Me.TabPageControl01.Controls.Add(Me.LabelControl12)
        Me.TabPageControl01.Controls.Add(Me.TextBoxControl04)
        Me.TabPageControl01.Controls.Add(Me.LabelControl13)
        Me.TabPageControl01.Controls.Add(Me.TextBoxControl03)
        Me.TabPageControl01.Controls.Add(Me.LabelControl14)
        Me.TabPageControl01.Controls.Add(Me.TextBoxControl02)
        Me.TabPageControl01.Controls.Add(Me.LabelControl06)
        Me.TabPageControl01.Controls.Add(Me.LabelControl02)
        Me.TabPageControl01.Controls.Add(Me.LabelControl05)
        Me.TabPageControl01.Controls.Add(Me.TextBoxControl01)
        Me.TabPageControl01.Controls.Add(Me.LabelControl04)
        Me.TabPageControl01.Controls.Add(Me.LabelControl03)
        Me.TabPageControl01.Location = New System.Drawing.Point(4, 22)
        Me.TabPageControl01.Name = "tp_verify"
        Me.TabPageControl01.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageControl01.Size = New System.Drawing.Size(658, 159)
        Me.TabPageControl01.TabIndex = 0
        Me.TabPageControl01.Text = "VER"
        '
        'Cbftpversion
        '
        Me.Cbftpversion.AutoSize = True
        Me.Cbftpversion.Location = New System.Drawing.Point(19, 134)
        Me.Cbftpversion.Name = "cb_tray_dump"
        Me.Cbftpversion.Size = New System.Drawing.Size(118, 17)
        Me.Cbftpversion.TabIndex = 16
        Me.Cbftpversion.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbftpversion, resources.GetString("Cbftpversion.ToolTip"))
        Me.Cbftpversion.UseVisualStyleBackColor = True
        '
        'TabPageControl02
        '
        Me.TabPageControl02.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageControl02.Controls.Add(Me.Cbdropboxversion)
        Me.TabPageControl02.Controls.Add(Me.LabelControl15)
        Me.TabPageControl02.Controls.Add(Me.ButtonControl02)
        Me.TabPageControl02.Controls.Add(Me.LabelControl16)
        Me.TabPageControl02.Controls.Add(Me.ButtonControl03)
        Me.TabPageControl02.Location = New System.Drawing.Point(4, 22)
        Me.TabPageControl02.Name = "tp_backup_tray"
        Me.TabPageControl02.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageControl02.Size = New System.Drawing.Size(658, 159)
        Me.TabPageControl02.TabIndex = 1
        Me.TabPageControl02.Text = "MySQL - DB"
        '
        'Cbdropboxversion
        '
        Me.Cbdropboxversion.AutoSize = True
        Me.Cbdropboxversion.Location = New System.Drawing.Point(35, 122)
        Me.Cbdropboxversion.Name = "lbl_ver_count_ftp"
        Me.Cbdropboxversion.Size = New System.Drawing.Size(118, 17)
        Me.Cbdropboxversion.TabIndex = 17
        Me.Cbdropboxversion.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbdropboxversion, resources.GetString("Cbdropboxversion.ToolTip"))
        Me.Cbdropboxversion.UseVisualStyleBackColor = True
        '
        'TabPageControl03
        '
        Me.TabPageControl03.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageControl03.Controls.Add(Me.Cblokalversion)
        Me.TabPageControl03.Controls.Add(Me.LabelControl25)
        Me.TabPageControl03.Controls.Add(Me.LabelControl09)
        Me.TabPageControl03.Controls.Add(Me.LabelControl07)
        Me.TabPageControl03.Controls.Add(Me.TextBoxControl06)
        Me.TabPageControl03.Location = New System.Drawing.Point(4, 22)
        Me.TabPageControl03.Name = "tp_zip"
        Me.TabPageControl03.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageControl03.Size = New System.Drawing.Size(658, 159)
        Me.TabPageControl03.TabIndex = 2
        Me.TabPageControl03.Text = "ZIP"
        '
        'Cblokalversion
        '
        Me.Cblokalversion.AutoSize = True
        Me.Cblokalversion.Location = New System.Drawing.Point(17, 123)
        Me.Cblokalversion.Name = "Cblokalversion"
        Me.Cblokalversion.Size = New System.Drawing.Size(118, 17)
        Me.Cblokalversion.TabIndex = 17
        Me.Cblokalversion.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cblokalversion, resources.GetString("Cblokalversion.ToolTip"))
        Me.Cblokalversion.UseVisualStyleBackColor = True
        '
        'LabelControl25
        '
        Me.LabelControl25.AutoSize = True
        Me.LabelControl25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl25.Location = New System.Drawing.Point(492, 29)
        Me.LabelControl25.Name = "lbl_backup_ftp_server"
        Me.LabelControl25.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl25.TabIndex = 11
        Me.LabelControl25.Text = "Logfile:"
        '
        'TabPageControl04
        '
        Me.TabPageControl04.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageControl04.Controls.Add(Me.Cbcloudmeversion)
        Me.TabPageControl04.Controls.Add(Me.TextBoxControl08)
        Me.TabPageControl04.Controls.Add(Me.TextBoxControl09)
        Me.TabPageControl04.Controls.Add(Me.LabelControl28)
        Me.TabPageControl04.Controls.Add(Me.LabelControl29)
        Me.TabPageControl04.Location = New System.Drawing.Point(4, 22)
        Me.TabPageControl04.Name = "TabPageControl04"
        Me.TabPageControl04.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageControl04.Size = New System.Drawing.Size(658, 159)
        Me.TabPageControl04.TabIndex = 3
        Me.TabPageControl04.Text = "MySQL - PW"
        '
        'Cbcloudmeversion
        '
        Me.Cbcloudmeversion.AutoSize = True
        Me.Cbcloudmeversion.Location = New System.Drawing.Point(28, 125)
        Me.Cbcloudmeversion.Name = "Cbcloudmeversion"
        Me.Cbcloudmeversion.Size = New System.Drawing.Size(118, 17)
        Me.Cbcloudmeversion.TabIndex = 18
        Me.Cbcloudmeversion.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbcloudmeversion, resources.GetString("Cbcloudmeversion.ToolTip"))
        Me.Cbcloudmeversion.UseVisualStyleBackColor = True
        '
        'TextBoxControl08
        '
        Me.TextBoxControl08.Location = New System.Drawing.Point(109, 54)
        Me.TextBoxControl08.Name = "TextBoxControl08"
        Me.TextBoxControl08.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxControl08.TabIndex = 7
        '
        'TextBoxControl09
        '
        Me.TextBoxControl09.Location = New System.Drawing.Point(109, 80)
        Me.TextBoxControl09.Name = "txt_backup_gdrive_folder"
        Me.TextBoxControl09.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxControl09.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxControl09.TabIndex = 8
        '
        'LabelControl28
        '
        Me.LabelControl28.AutoSize = True
        Me.LabelControl28.Location = New System.Drawing.Point(25, 57)
        Me.LabelControl28.Name = "lbl_backup_zip_pass"
        Me.LabelControl28.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl28.TabIndex = 9
        Me.LabelControl28.Text = "Passwordhash"
        '
        'LabelControl29
        '
        Me.LabelControl29.AutoSize = True
        Me.LabelControl29.Location = New System.Drawing.Point(25, 83)
        Me.LabelControl29.Name = "lbl_backup_gdrive_folder"
        Me.LabelControl29.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl29.TabIndex = 10
        Me.LabelControl29.Text = "Username"
        '
        'TabPageControl05
        '
        Me.TabPageControl05.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageControl05.Controls.Add(Me.Cbtonlineversion)
        Me.TabPageControl05.Controls.Add(Me.TextBoxControl10)
        Me.TabPageControl05.Controls.Add(Me.TextBoxControl11)
        Me.TabPageControl05.Controls.Add(Me.LabelControl30)
        Me.TabPageControl05.Controls.Add(Me.LabelControl31)
        Me.TabPageControl05.Location = New System.Drawing.Point(4, 22)
        Me.TabPageControl05.Name = "tp_mysql"
        Me.TabPageControl05.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageControl05.Size = New System.Drawing.Size(658, 159)
        Me.TabPageControl05.TabIndex = 4
        Me.TabPageControl05.Text = "GMAIL"
        '
        'Cbtonlineversion
        '
        Me.Cbtonlineversion.AutoSize = True
        Me.Cbtonlineversion.Location = New System.Drawing.Point(35, 126)
        Me.Cbtonlineversion.Name = "cb_backup_tray"
        Me.Cbtonlineversion.Size = New System.Drawing.Size(118, 17)
        Me.Cbtonlineversion.TabIndex = 18
        Me.Cbtonlineversion.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbtonlineversion, resources.GetString("Cbtonlineversion.ToolTip"))
        Me.Cbtonlineversion.UseVisualStyleBackColor = True
        '
        'TextBoxControl10
        '
        Me.TextBoxControl10.Location = New System.Drawing.Point(116, 56)
        Me.TextBoxControl10.Name = "txt_backup_mysql_user"
        Me.TextBoxControl10.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxControl10.TabIndex = 11
        '
        'TextBoxControl11
        '
        Me.TextBoxControl11.Location = New System.Drawing.Point(116, 82)
        Me.TextBoxControl11.Name = "txt_backup_mysql_pass"
        Me.TextBoxControl11.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxControl11.Size = New System.Drawing.Size(510, 20)
        Me.TextBoxControl11.TabIndex = 12
        '
        'LabelControl30
        '
        Me.LabelControl30.AutoSize = True
        Me.LabelControl30.Location = New System.Drawing.Point(32, 59)
        Me.LabelControl30.Name = "lbl_backup_mysql_user"
        Me.LabelControl30.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl30.TabIndex = 13
        Me.LabelControl30.Text = "Passwordhash"
        '
        'LabelControl31
        '
        Me.LabelControl31.AutoSize = True
        Me.LabelControl31.Location = New System.Drawing.Point(32, 85)
        Me.LabelControl31.Name = "lbl_backup_mysql_pass"
        Me.LabelControl31.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl31.TabIndex = 14
        Me.LabelControl31.Text = "Username"
        '
        'TabPageControl06
        '
        Me.TabPageControl06.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageControl06.Controls.Add(Me.Cbstratoversion)
        Me.TabPageControl06.Controls.Add(Me.TextBox11)
        Me.TabPageControl06.Controls.Add(Me.TextBox12)
        Me.TabPageControl06.Controls.Add(Me.Label30)
        Me.TabPageControl06.Controls.Add(Me.Label31)
        Me.TabPageControl06.Location = New System.Drawing.Point(4, 22)
        Me.TabPageControl06.Name = "tp_dropbox"
        Me.TabPageControl06.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageControl06.Size = New System.Drawing.Size(658, 159)
        Me.TabPageControl06.TabIndex = 5
        Me.TabPageControl06.Text = "MySQL - Port"
        '
        'Cbstratoversion
        '
        Me.Cbstratoversion.AutoSize = True
        Me.Cbstratoversion.Location = New System.Drawing.Point(28, 124)
        Me.Cbstratoversion.Name = "cb_backup_dropbox"
        Me.Cbstratoversion.Size = New System.Drawing.Size(118, 17)
        Me.Cbstratoversion.TabIndex = 19
        Me.Cbstratoversion.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbstratoversion, resources.GetString("Cbstratoversion.ToolTip"))
        Me.Cbstratoversion.UseVisualStyleBackColor = True
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(109, 53)
        Me.TextBox11.Name = "txt_backup_dropbox_key"
        Me.TextBox11.Size = New System.Drawing.Size(510, 20)
        Me.TextBox11.TabIndex = 15
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(109, 79)
        Me.TextBox12.Name = "txt_backup_dropbox_secret"
        Me.TextBox12.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox12.Size = New System.Drawing.Size(510, 20)
        Me.TextBox12.TabIndex = 16
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(25, 56)
        Me.Label30.Name = "lbl_backup_dropbox_key"
        Me.Label30.Size = New System.Drawing.Size(78, 13)
        Me.Label30.TabIndex = 17
        Me.Label30.Text = "Passwordhash"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(25, 82)
        Me.Label31.Name = "lbl_backup_dropbox_secret"
        Me.Label31.Size = New System.Drawing.Size(53, 13)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "Username"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.Cb1u1version)
        Me.TabPage7.Controls.Add(Me.TextBox13)
        Me.TabPage7.Controls.Add(Me.TextBox14)
        Me.TabPage7.Controls.Add(Me.Label32)
        Me.TabPage7.Controls.Add(Me.Label33)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "tp_cs"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(658, 159)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "CS"
        '
        'Cb1u1version
        '
        Me.Cb1u1version.AutoSize = True
        Me.Cb1u1version.Location = New System.Drawing.Point(35, 124)
        Me.Cb1u1version.Name = "Cb1u1version"
        Me.Cb1u1version.Size = New System.Drawing.Size(118, 17)
        Me.Cb1u1version.TabIndex = 23
        Me.Cb1u1version.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cb1u1version, resources.GetString("Cb1u1version.ToolTip"))
        Me.Cb1u1version.UseVisualStyleBackColor = True
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(116, 56)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(510, 20)
        Me.TextBox13.TabIndex = 19
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(116, 82)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox14.Size = New System.Drawing.Size(510, 20)
        Me.TextBox14.TabIndex = 20
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(32, 59)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(78, 13)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "Passwordhash"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(32, 85)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 13)
        Me.Label33.TabIndex = 22
        Me.Label33.Text = "Username"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.Cbverschiedene1version)
        Me.TabPage8.Controls.Add(Me.Label43)
        Me.TabPage8.Controls.Add(Me.Button5)
        Me.TabPage8.Controls.Add(Me.Label40)
        Me.TabPage8.Controls.Add(Me.ComboBox1)
        Me.TabPage8.Controls.Add(Me.TextBox15)
        Me.TabPage8.Controls.Add(Me.TextBox16)
        Me.TabPage8.Controls.Add(Me.Label34)
        Me.TabPage8.Controls.Add(Me.Label35)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "tp_backup_label"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(658, 159)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "FTP - Username"
        '
        'Cbverschiedene1version
        '
        Me.Cbverschiedene1version.AutoSize = True
        Me.Cbverschiedene1version.Location = New System.Drawing.Point(35, 134)
        Me.Cbverschiedene1version.Name = "Cbverschiedene1version"
        Me.Cbverschiedene1version.Size = New System.Drawing.Size(118, 17)
        Me.Cbverschiedene1version.TabIndex = 27
        Me.Cbverschiedene1version.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbverschiedene1version, resources.GetString("Cbverschiedene1version.ToolTip"))
        Me.Cbverschiedene1version.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(32, 105)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(590, 24)
        Me.Label43.TabIndex = 26
        Me.Label43.Text = resources.GetString("Label43.Text")
        '
        'Button5
        '
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Button5.Location = New System.Drawing.Point(437, 130)
        Me.Button5.Name = "cb_backup_pause"
        Me.Button5.Size = New System.Drawing.Size(189, 23)
        Me.Button5.TabIndex = 25
        Me.Button5.Text = "Erstelle einen Buttem Pause"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(32, 32)
        Me.Label40.Name = "tb_backup_afterbackup"
        Me.Label40.Size = New System.Drawing.Size(49, 13)
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "Intervall"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(116, 29)
        Me.ComboBox1.Name = "txt_backup_label_del_bens"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 23
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(116, 56)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(510, 20)
        Me.TextBox15.TabIndex = 19
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(116, 82)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox16.Size = New System.Drawing.Size(510, 20)
        Me.TextBox16.TabIndex = 20
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(32, 59)
        Me.Label34.Name = "lbl_backup_label_del_bens"
        Me.Label34.Size = New System.Drawing.Size(78, 13)
        Me.Label34.TabIndex = 21
        Me.Label34.Text = "Passwordhash"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(32, 85)
        Me.Label35.Name = "lbl_backup_afterbackup"
        Me.Label35.Size = New System.Drawing.Size(53, 13)
        Me.Label35.TabIndex = 22
        Me.Label35.Text = "Username"
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.Cbverschiedene2version)
        Me.TabPage9.Controls.Add(Me.Button6)
        Me.TabPage9.Controls.Add(Me.Label41)
        Me.TabPage9.Controls.Add(Me.ComboBox2)
        Me.TabPage9.Controls.Add(Me.TextBox17)
        Me.TabPage9.Controls.Add(Me.TextBox18)
        Me.TabPage9.Controls.Add(Me.Label36)
        Me.TabPage9.Controls.Add(Me.Label37)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(658, 159)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "FTP - Password"
        '
        'Cbverschiedene2version
        '
        Me.Cbverschiedene2version.AutoSize = True
        Me.Cbverschiedene2version.Location = New System.Drawing.Point(35, 121)
        Me.Cbverschiedene2version.Name = "Cbverschiedene2version"
        Me.Cbverschiedene2version.Size = New System.Drawing.Size(118, 17)
        Me.Cbverschiedene2version.TabIndex = 28
        Me.Cbverschiedene2version.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbverschiedene2version, resources.GetString("Cbverschiedene2version.ToolTip"))
        Me.Cbverschiedene2version.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(437, 121)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(189, 23)
        Me.Button6.TabIndex = 27
        Me.Button6.Text = "Erstelle einen Buttem Pause"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(32, 32)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(49, 13)
        Me.Label41.TabIndex = 26
        Me.Label41.Text = "Intervall"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(116, 29)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox2.TabIndex = 25
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(116, 56)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(510, 20)
        Me.TextBox17.TabIndex = 19
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(116, 82)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox18.Size = New System.Drawing.Size(510, 20)
        Me.TextBox18.TabIndex = 20
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(32, 59)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(78, 13)
        Me.Label36.TabIndex = 21
        Me.Label36.Text = "Passwordhash"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(32, 85)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(53, 13)
        Me.Label37.TabIndex = 22
        Me.Label37.Text = "Username"
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage10.Controls.Add(Me.Cbeigenerversion)
        Me.TabPage10.Controls.Add(Me.Button7)
        Me.TabPage10.Controls.Add(Me.TextBox21)
        Me.TabPage10.Controls.Add(Me.Label42)
        Me.TabPage10.Controls.Add(Me.TextBox19)
        Me.TabPage10.Controls.Add(Me.TextBox20)
        Me.TabPage10.Controls.Add(Me.Label38)
        Me.TabPage10.Controls.Add(Me.Label39)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "tp_backup_gdrive"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(658, 159)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "FTP - Zugriff"
        '
        'Cbeigenerversion
        '
        Me.Cbeigenerversion.AutoSize = True
        Me.Cbeigenerversion.Location = New System.Drawing.Point(39, 118)
        Me.Cbeigenerversion.Name = "cb_backup_ext"
        Me.Cbeigenerversion.Size = New System.Drawing.Size(118, 17)
        Me.Cbeigenerversion.TabIndex = 26
        Me.Cbeigenerversion.Text = "Zeige im menüband"
        Me.ToolTip1.SetToolTip(Me.Cbeigenerversion, resources.GetString("Cbeigenerversion.ToolTip"))
        Me.Cbeigenerversion.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(551, 118)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 23)
        Me.Button7.TabIndex = 25
        Me.Button7.Text = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(116, 31)
        Me.TextBox21.Name = "txt_backup_tempdir"
        Me.TextBox21.Size = New System.Drawing.Size(510, 20)
        Me.TextBox21.TabIndex = 24
        Me.TextBox21.Text = "E:\Sicherung"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(33, 34)
        Me.Label42.Name = "lbl_backup_tempdir"
        Me.Label42.Size = New System.Drawing.Size(32, 13)
        Me.Label42.TabIndex = 23
        Me.Label42.Text = "Cache"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(116, 56)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(510, 20)
        Me.TextBox19.TabIndex = 19
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(116, 82)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox20.Size = New System.Drawing.Size(510, 20)
        Me.TextBox20.TabIndex = 20
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(32, 59)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 13)
        Me.Label38.TabIndex = 21
        Me.Label38.Text = "Passwordhash"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(32, 85)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 13)
        Me.Label39.TabIndex = 22
        Me.Label39.Text = "Username"
        '
        'LabelControl24
        '
        Me.LabelControl24.AutoSize = True
        Me.LabelControl24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl24.Location = New System.Drawing.Point(34, 219)
        Me.LabelControl24.Name = "lbl_ver_file_backup"
        Me.LabelControl24.Size = New System.Drawing.Size(65, 16)
        Me.LabelControl24.TabIndex = 7
        Me.LabelControl24.Text = "Backupinfo"
        '
        'GroupBoxControl02
        '
        Me.GroupBoxControl02.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxControl02.Controls.Add(Me.CheckBoxControl08)
        Me.GroupBoxControl02.Location = New System.Drawing.Point(37, 380)
        Me.GroupBoxControl02.Name = "btn_ver_now"
        Me.GroupBoxControl02.Size = New System.Drawing.Size(666, 64)
        Me.GroupBoxControl02.TabIndex = 8
        Me.GroupBoxControl02.TabStop = False
        Me.GroupBoxControl02.Text = "Zeitplanung"
        '
        'CheckBoxControl08
        '
        Me.CheckBoxControl08.AutoSize = True
        Me.CheckBoxControl08.Location = New System.Drawing.Point(15, 29)
        Me.CheckBoxControl08.Name = "lbl_ver_ftp_verify_total"
        Me.CheckBoxControl08.Size = New System.Drawing.Size(340, 17)
        Me.CheckBoxControl08.TabIndex = 0
        Me.CheckBoxControl08.Text = "Nur bei einem Backup überprüfen und online verifizieren"
        Me.CheckBoxControl08.UseVisualStyleBackColor = True
        '
        'GroupBoxControl03
        '
        Me.GroupBoxControl03.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxControl03.Controls.Add(Me.LabelControl22)
        Me.GroupBoxControl03.Controls.Add(Me.ButtonControl04)
        Me.GroupBoxControl03.Controls.Add(Me.LabelControl23)
        Me.GroupBoxControl03.Controls.Add(Me.LabelControl21)
        Me.GroupBoxControl03.Location = New System.Drawing.Point(37, 450)
        Me.GroupBoxControl03.Name = "lbl_ver_ftp_verify"
        Me.GroupBoxControl03.Size = New System.Drawing.Size(666, 64)
        Me.GroupBoxControl03.TabIndex = 9
        Me.GroupBoxControl03.TabStop = False
        Me.GroupBoxControl03.Text = "Backupinfo"
        '
        'GroupBoxControl04
        '
        Me.GroupBoxControl04.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxControl04.Controls.Add(Me.LabelControl26)
        Me.GroupBoxControl04.Controls.Add(Me.LabelControl27)
        Me.GroupBoxControl04.Controls.Add(Me.NumericInputControl01)
        Me.GroupBoxControl04.Location = New System.Drawing.Point(37, 515)
        Me.GroupBoxControl04.Name = "btn_ver_check_ftp"
        Me.GroupBoxControl04.Size = New System.Drawing.Size(666, 84)
        Me.GroupBoxControl04.TabIndex = 10
        Me.GroupBoxControl04.TabStop = False
        Me.GroupBoxControl04.Text = "Online überprüfen"
        '
        'LabelControl26
        '
        Me.LabelControl26.Location = New System.Drawing.Point(202, 13)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(458, 68)
        Me.LabelControl26.TabIndex = 58
        Me.LabelControl26.Text = resources.GetString("LabelControl26.Text")
        '
        'LabelControl27
        '
        Me.LabelControl27.AutoSize = True
        Me.LabelControl27.Location = New System.Drawing.Point(75, 30)
        Me.LabelControl27.Name = "lbl_ver_count"
        Me.LabelControl27.Size = New System.Drawing.Size(121, 13)
        Me.LabelControl27.TabIndex = 57
        Me.LabelControl27.Text = "Prüfung wiederholen"
        '
        'NumericInputControl01
        '
        Me.NumericInputControl01.Location = New System.Drawing.Point(15, 28)
        Me.NumericInputControl01.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericInputControl01.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericInputControl01.Name = "nud_ziplevel"
        Me.NumericInputControl01.Size = New System.Drawing.Size(54, 20)
        Me.NumericInputControl01.TabIndex = 56
        Me.NumericInputControl01.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckBoxControl09
        '
        Me.CheckBoxControl09.AutoSize = True
        Me.CheckBoxControl09.Location = New System.Drawing.Point(12, 19)
        Me.CheckBoxControl09.Name = "cb_ftp_label"
        Me.CheckBoxControl09.Size = New System.Drawing.Size(181, 17)
        Me.CheckBoxControl09.TabIndex = 11
        Me.CheckBoxControl09.Text = "Sperren, wenn ein Backup läuft"
        Me.CheckBoxControl09.UseVisualStyleBackColor = True
        '
        'GroupBoxControl05
        '
        Me.GroupBoxControl05.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxControl05.Controls.Add(Me.CheckBox4)
        Me.GroupBoxControl05.Controls.Add(Me.CheckBoxControl11)
        Me.GroupBoxControl05.Controls.Add(Me.CheckBoxControl10)
        Me.GroupBoxControl05.Controls.Add(Me.CheckBoxControl09)
        Me.GroupBoxControl05.Location = New System.Drawing.Point(40, 605)
        Me.GroupBoxControl05.Name = "gb_backup_tray"
        Me.GroupBoxControl05.Size = New System.Drawing.Size(663, 57)
        Me.GroupBoxControl05.TabIndex = 12
        Me.GroupBoxControl05.TabStop = False
        Me.GroupBoxControl05.Text = "Im Tray anzeigen"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(215, 34)
        Me.CheckBox4.Name = "cb_tray_who"
        Me.CheckBox4.Size = New System.Drawing.Size(232, 17)
        Me.CheckBox4.TabIndex = 142
        Me.CheckBox4.Text = "Icon anzeigen, wenn Benutzerangemeldet ist"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBoxControl11
        '
        Me.CheckBoxControl11.AutoSize = True
        Me.CheckBoxControl11.Location = New System.Drawing.Point(12, 34)
        Me.CheckBoxControl11.Name = "cb_tray_what"
        Me.CheckBoxControl11.Size = New System.Drawing.Size(101, 17)
        Me.CheckBoxControl11.TabIndex = 13
        Me.CheckBoxControl11.Text = "Verlauf anzeigen"
        Me.CheckBoxControl11.UseVisualStyleBackColor = True
        '
        'CheckBoxControl10
        '
        Me.CheckBoxControl10.AutoSize = True
        Me.CheckBoxControl10.Location = New System.Drawing.Point(215, 19)
        Me.CheckBoxControl10.Name = "cb_tray_when"
        Me.CheckBoxControl10.Size = New System.Drawing.Size(194, 17)
        Me.CheckBoxControl10.TabIndex = 12
        Me.CheckBoxControl10.Text = "Icon anzeigen, wenn kein Dienst läuft"
        Me.CheckBoxControl10.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 500000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Info"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox7.Controls.Add(Me.Tbsmspasswort)
        Me.GroupBox7.Controls.Add(Me.Tbsmsbenutzer)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.Label45)
        Me.GroupBox7.Controls.Add(Me.TextBoxControl12)
        Me.GroupBox7.Controls.Add(Me.Label46)
        Me.GroupBox7.Controls.Add(Me.Tbemail)
        Me.GroupBox7.Controls.Add(Me.Label44)
        Me.GroupBox7.Controls.Add(Me.Cbsms)
        Me.GroupBox7.Controls.Add(Me.Cbemail)
        Me.GroupBox7.Location = New System.Drawing.Point(41, 668)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(662, 97)
        Me.GroupBox7.TabIndex = 22
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "GroupBox7"
        '
        'Tbsmspasswort
        '
        Me.Tbsmspasswort.Location = New System.Drawing.Point(499, 38)
        Me.Tbsmspasswort.Name = "Tbsmspasswort"
        Me.Tbsmspasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Tbsmspasswort.Size = New System.Drawing.Size(134, 20)
        Me.Tbsmspasswort.TabIndex = 10
        '
        'Tbsmsbenutzer
        '
        Me.Tbsmsbenutzer.Location = New System.Drawing.Point(302, 38)
        Me.Tbsmsbenutzer.Name = "Tbsmsbenutzer"
        Me.Tbsmsbenutzer.Size = New System.Drawing.Size(134, 20)
        Me.Tbsmsbenutzer.TabIndex = 9
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(442, 41)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 13)
        Me.Label49.TabIndex = 8
        Me.Label49.Text = "Username"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(244, 41)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(52, 13)
        Me.Label48.TabIndex = 7
        Me.Label48.Text = "Label48"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label45.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label45.Location = New System.Drawing.Point(12, 60)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(550, 26)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = resources.GetString("Label45.Text")
        '
        'TextBoxControl12
        '
        Me.TextBoxControl12.Location = New System.Drawing.Point(105, 38)
        Me.TextBoxControl12.Name = "TextBoxControl12"
        Me.TextBoxControl12.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxControl12.TabIndex = 5
        Me.TextBoxControl12.Text = "TextBoxControl12"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(75, 41)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(24, 13)
        Me.Label46.TabIndex = 4
        Me.Label46.Text = "Label46"
        '
        'Tbemail
        '
        Me.Tbemail.Location = New System.Drawing.Point(157, 16)
        Me.Tbemail.Name = "txt_ver_file_version"
        Me.Tbemail.Size = New System.Drawing.Size(233, 20)
        Me.Tbemail.TabIndex = 3
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(75, 20)
        Me.Label44.Name = "btn_ver_select_log"
        Me.Label44.Size = New System.Drawing.Size(76, 13)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = "Logfile suchen"
        '
        'Cbsms
        '
        Me.Cbsms.AutoSize = True
        Me.Cbsms.Location = New System.Drawing.Point(12, 40)
        Me.Cbsms.Name = "txt_ver_ftp_logfile"
        Me.Cbsms.Size = New System.Drawing.Size(49, 17)
        Me.Cbsms.TabIndex = 1
        Me.Cbsms.Text = "Logfile"
        Me.Cbsms.UseVisualStyleBackColor = True
        '
        'Cbemail
        '
        Me.Cbemail.AutoSize = True
        Me.Cbemail.Location = New System.Drawing.Point(12, 19)
        Me.Cbemail.Name = "txt_ver_ftp_comment"
        Me.Cbemail.Size = New System.Drawing.Size(51, 17)
        Me.Cbemail.TabIndex = 0
        Me.Cbemail.Text = "Zipfile"
        Me.Cbemail.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(717, 807)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBoxControl05)
        Me.Controls.Add(Me.GroupBoxControl04)
        Me.Controls.Add(Me.GroupBoxControl03)
        Me.Controls.Add(Me.GroupBoxControl02)
        Me.Controls.Add(Me.LabelControl24)
        Me.Controls.Add(Me.TabControlControl01)
        Me.Controls.Add(Me.GroupBoxControl01)
        Me.Controls.Add(Me.ButtonControl01)
        Me.Controls.Add(Me.LabelControl01)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form2"
        Me.Text = "MySQLb Options"
        Me.GroupBoxControl01.ResumeLayout(False)
        Me.GroupBoxControl01.PerformLayout()
        Me.TabControlControl01.ResumeLayout(False)
        Me.TabPageControl01.ResumeLayout(False)
        Me.TabPageControl01.PerformLayout()
        Me.TabPageControl02.ResumeLayout(False)
        Me.TabPageControl02.PerformLayout()
        Me.TabPageControl03.ResumeLayout(False)
        Me.TabPageControl03.PerformLayout()
        Me.TabPageControl04.ResumeLayout(False)
        Me.TabPageControl04.PerformLayout()
        Me.TabPageControl05.ResumeLayout(False)
        Me.TabPageControl05.PerformLayout()
        Me.TabPageControl06.ResumeLayout(False)
        Me.TabPageControl06.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.GroupBoxControl02.ResumeLayout(False)
        Me.GroupBoxControl02.PerformLayout()
        Me.GroupBoxControl03.ResumeLayout(False)
        Me.GroupBoxControl03.PerformLayout()
        Me.GroupBoxControl04.ResumeLayout(False)
        Me.GroupBoxControl04.PerformLayout()
        CType(Me.NumericInputControl01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxControl05.ResumeLayout(False)
        Me.GroupBoxControl05.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
