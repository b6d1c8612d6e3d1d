Partial Class Form2
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer

    ' Fields of the database-server jobs that Form1.DatabaseServerRun focuses when a job's setting is missing.
    ' The button that Form1.ComparisonAndDriveWatch clicks when it opens the options to a backup.
    Friend WithEvents OpenBackupButton As New Button

    Friend ad_loginname_textbox As New TextBox, adsicherung_textbox As New TextBox, exchange_loginname_textbox As New TextBox, exchangepfad_backup_textbox As New TextBox, firebird_backupfolder_textbox As New TextBox, firebird_loginname_textbox As New TextBox, ms_outlook_backupfolder_textbox As New TextBox, ms_outlook_loginname_textbox As New TextBox, ms_outlook_pfad_textbox As New TextBox, mssql_backupfolder_textbox As New TextBox, mssql_loginname_textbox As New TextBox, mssql_servername_textbox As New TextBox, mysql_dbname_textbox As New TextBox, notes_backupfolder_textbox As New TextBox, notes_data_pfad As New TextBox, notes_loginname_textbox As New TextBox, ora_backupfolder_textbox As New TextBox, pgsql_backup_textbox As New TextBox, pgsql_loginname_textbox As New TextBox

    Public Sub New()
        InitializeComponent()
        Controls.AddRange(New Control() {OpenBackupButton, ad_loginname_textbox, adsicherung_textbox, exchange_loginname_textbox, exchangepfad_backup_textbox, firebird_backupfolder_textbox, firebird_loginname_textbox, ms_outlook_backupfolder_textbox, ms_outlook_loginname_textbox, ms_outlook_pfad_textbox, mssql_backupfolder_textbox, mssql_loginname_textbox, mssql_servername_textbox, mysql_dbname_textbox, notes_backupfolder_textbox, notes_data_pfad, notes_loginname_textbox, ora_backupfolder_textbox, pgsql_backup_textbox, pgsql_loginname_textbox})
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows-Formular-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me._label1 = New System.Windows.Forms.Label()
        Me._label10 = New System.Windows.Forms.Label()
        Me._label11 = New System.Windows.Forms.Label()
        Me._label12 = New System.Windows.Forms.Label()
        Me._label13 = New System.Windows.Forms.Label()
        Me._label14 = New System.Windows.Forms.Label()
        Me._label8 = New System.Windows.Forms.Label()
        Me._label2 = New System.Windows.Forms.Label()
        Me._textBox1 = New System.Windows.Forms.TextBox()
        Me._label3 = New System.Windows.Forms.Label()
        Me._label4 = New System.Windows.Forms.Label()
        Me._label5 = New System.Windows.Forms.Label()
        Me._label6 = New System.Windows.Forms.Label()
        Me._textBox2 = New System.Windows.Forms.TextBox()
        Me._textBox3 = New System.Windows.Forms.TextBox()
        Me._textBox4 = New System.Windows.Forms.TextBox()
        Me._textBox5 = New System.Windows.Forms.TextBox()
        Me._label9 = New System.Windows.Forms.Label()
        Me._textBox6 = New System.Windows.Forms.TextBox()
        Me._label7 = New System.Windows.Forms.Label()
        Me._button1 = New System.Windows.Forms.Button()
        Me._folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me._label15 = New System.Windows.Forms.Label()
        Me._label16 = New System.Windows.Forms.Label()
        Me._button2 = New System.Windows.Forms.Button()
        Me._button3 = New System.Windows.Forms.Button()
        Me._groupBox4 = New System.Windows.Forms.GroupBox()
        Me.Cbeigener = New System.Windows.Forms.CheckBox()
        Me.Cbverschiedene2 = New System.Windows.Forms.CheckBox()
        Me.Cbverschiedene1 = New System.Windows.Forms.CheckBox()
        Me.Cb1und1 = New System.Windows.Forms.CheckBox()
        Me._stratoCheckBox = New System.Windows.Forms.CheckBox()
        Me._toOnlineCheckBox = New System.Windows.Forms.CheckBox()
        Me._cloudMeCheckBox = New System.Windows.Forms.CheckBox()
        Me._label20 = New System.Windows.Forms.Label()
        Me._label19 = New System.Windows.Forms.Label()
        Me._tripleDesCheckBox = New System.Windows.Forms.CheckBox()
        Me._rc2CheckBox = New System.Windows.Forms.CheckBox()
        Me._desCheckBox = New System.Windows.Forms.CheckBox()
        Me._label18 = New System.Windows.Forms.Label()
        Me._rijndaelCheckBox = New System.Windows.Forms.CheckBox()
        Me._passwordTextBox = New System.Windows.Forms.TextBox()
        Me._label17 = New System.Windows.Forms.Label()
        Me._dropboxCheckBox = New System.Windows.Forms.CheckBox()
        Me._localCheckBox = New System.Windows.Forms.CheckBox()
        Me._ftpCheckBox = New System.Windows.Forms.CheckBox()
        Me._pathLabel2 = New System.Windows.Forms.Label()
        Me._pathLabel = New System.Windows.Forms.Label()
        Me._label21 = New System.Windows.Forms.Label()
        Me._button4 = New System.Windows.Forms.Button()
        Me._recodeWorker = New System.ComponentModel.BackgroundWorker()
        Me._folderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me._tabControl1 = New System.Windows.Forms.TabControl()
        Me._tabPage1 = New System.Windows.Forms.TabPage()
        Me.Cbftpversion = New System.Windows.Forms.CheckBox()
        Me._tabPage2 = New System.Windows.Forms.TabPage()
        Me.Cbdropboxversion = New System.Windows.Forms.CheckBox()
        Me._tabPage3 = New System.Windows.Forms.TabPage()
        Me.Cblokalversion = New System.Windows.Forms.CheckBox()
        Me._label23 = New System.Windows.Forms.Label()
        Me._tabPage4 = New System.Windows.Forms.TabPage()
        Me.Cbcloudmeversion = New System.Windows.Forms.CheckBox()
        Me._textBox7 = New System.Windows.Forms.TextBox()
        Me._textBox8 = New System.Windows.Forms.TextBox()
        Me._label26 = New System.Windows.Forms.Label()
        Me._label27 = New System.Windows.Forms.Label()
        Me._tabPage5 = New System.Windows.Forms.TabPage()
        Me.Cbtonlineversion = New System.Windows.Forms.CheckBox()
        Me._textBox9 = New System.Windows.Forms.TextBox()
        Me._textBox10 = New System.Windows.Forms.TextBox()
        Me._label28 = New System.Windows.Forms.Label()
        Me._label29 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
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
        Me._label22 = New System.Windows.Forms.Label()
        Me._groupBox1 = New System.Windows.Forms.GroupBox()
        Me._zipCheckBox = New System.Windows.Forms.CheckBox()
        Me._groupBox2 = New System.Windows.Forms.GroupBox()
        Me._groupBox3 = New System.Windows.Forms.GroupBox()
        Me._label24 = New System.Windows.Forms.Label()
        Me._label25 = New System.Windows.Forms.Label()
        Me._numericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me._checkBox1 = New System.Windows.Forms.CheckBox()
        Me._groupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me._checkBox2 = New System.Windows.Forms.CheckBox()
        Me._checkBox3 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.smsPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.smsUserTextBox = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.smsNumberTextBox = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.emailTextBox = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Cbsms = New System.Windows.Forms.CheckBox()
        Me.Cbemail = New System.Windows.Forms.CheckBox()
        Me._groupBox4.SuspendLayout()
        Me._tabControl1.SuspendLayout()
        Me._tabPage1.SuspendLayout()
        Me._tabPage2.SuspendLayout()
        Me._tabPage3.SuspendLayout()
        Me._tabPage4.SuspendLayout()
        Me._tabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me._groupBox1.SuspendLayout()
        Me._groupBox2.SuspendLayout()
        Me._groupBox3.SuspendLayout()
        CType(Me._numericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._groupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        '_label1
        '
        Me._label1.AutoSize = True
        Me._label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._label1.Location = New System.Drawing.Point(34, 9)
        Me._label1.Name = "lbl_ver_summary"
        Me._label1.Size = New System.Drawing.Size(144, 16)
        Me._label1.TabIndex = 0
        Me._label1.Text = "Zusammenfassung"
        '
        '_label10
        '
        Me._label10.AutoSize = True
        Me._label10.Location = New System.Drawing.Point(180, 164)
        Me._label10.Name = "lbl_ftp_server"
        Me._label10.Size = New System.Drawing.Size(70, 13)
        Me._label10.TabIndex = 15
        Me._label10.Text = "FTP-Server:"
        Me._label10.Visible = False
        '
        '_label11
        '
        Me._label11.AutoSize = True
        Me._label11.Location = New System.Drawing.Point(504, 108)
        Me._label11.Name = "lbl_ftp_port"
        Me._label11.Size = New System.Drawing.Size(19, 13)
        Me._label11.TabIndex = 14
        Me._label11.Text = "21"
        '
        '_label12
        '
        Me._label12.AutoSize = True
        Me._label12.Location = New System.Drawing.Point(504, 82)
        Me._label12.Name = "lbl_ftp_user"
        Me._label12.Size = New System.Drawing.Size(113, 13)
        Me._label12.TabIndex = 13
        Me._label12.Text = "FTP-Server-Username"
        '
        '_label13
        '
        Me._label13.AutoSize = True
        Me._label13.Location = New System.Drawing.Point(504, 56)
        Me._label13.Name = "lbl_ftp_pass"
        Me._label13.Size = New System.Drawing.Size(39, 13)
        Me._label13.TabIndex = 12
        Me._label13.Text = "Porjekt"
        '
        '_label14
        '
        Me._label14.AutoSize = True
        Me._label14.Location = New System.Drawing.Point(504, 30)
        Me._label14.Name = "lbl_ftp_version"
        Me._label14.Size = New System.Drawing.Size(96, 13)
        Me._label14.TabIndex = 11
        Me._label14.Text = "Aktuelle Version:"
        '
        '_label8
        '
        Me._label8.AutoSize = True
        Me._label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._label8.Location = New System.Drawing.Point(504, 10)
        Me._label8.Name = "lbl_ftp_logfile"
        Me._label8.Size = New System.Drawing.Size(46, 13)
        Me._label8.TabIndex = 10
        Me._label8.Text = "Logfile:"
        '
        '_label2
        '
        Me._label2.AutoSize = True
        Me._label2.Location = New System.Drawing.Point(88, 168)
        Me._label2.Name = "lbl_ftp_backupcomment"
        Me._label2.Size = New System.Drawing.Size(69, 13)
        Me._label2.TabIndex = 9
        Me._label2.Text = "Kommentar:"
        Me._label2.Visible = False
        '
        '_textBox1
        '
        Me._textBox1.Location = New System.Drawing.Point(156, 161)
        Me._textBox1.Name = "txt_ftp_server"
        Me._textBox1.Size = New System.Drawing.Size(18, 20)
        Me._textBox1.TabIndex = 8
        Me._textBox1.Visible = False
        '
        '_label3
        '
        Me._label3.AutoSize = True
        Me._label3.Location = New System.Drawing.Point(17, 108)
        Me._label3.Name = "lbl_mysql_port"
        Me._label3.Size = New System.Drawing.Size(29, 13)
        Me._label3.TabIndex = 7
        Me._label3.Text = "Port:"
        '
        '_label4
        '
        Me._label4.AutoSize = True
        Me._label4.Location = New System.Drawing.Point(17, 82)
        Me._label4.Name = "lbl_mysql_user"
        Me._label4.Size = New System.Drawing.Size(53, 13)
        Me._label4.TabIndex = 6
        Me._label4.Text = "Username"
        '
        '_label5
        '
        Me._label5.AutoSize = True
        Me._label5.Location = New System.Drawing.Point(17, 56)
        Me._label5.Name = "lbl_mysql_pass"
        Me._label5.Size = New System.Drawing.Size(78, 13)
        Me._label5.TabIndex = 5
        Me._label5.Text = "Passwordhash"
        '
        '_label6
        '
        Me._label6.AutoSize = True
        Me._label6.Location = New System.Drawing.Point(17, 30)
        Me._label6.Name = "lbl_mysql_Database"
        Me._label6.Size = New System.Drawing.Size(41, 13)
        Me._label6.TabIndex = 4
        Me._label6.Text = "Server:"
        '
        '_textBox2
        '
        Me._textBox2.Location = New System.Drawing.Point(101, 105)
        Me._textBox2.Name = "txt_ftp_port"
        Me._textBox2.Size = New System.Drawing.Size(39, 20)
        Me._textBox2.TabIndex = 3
        Me._textBox2.Text = "21"
        '
        '_textBox3
        '
        Me._textBox3.Location = New System.Drawing.Point(101, 79)
        Me._textBox3.Name = "btn_ver_logfile"
        Me._textBox3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me._textBox3.Size = New System.Drawing.Size(388, 20)
        Me._textBox3.TabIndex = 2
        '
        '_textBox4
        '
        Me._textBox4.Location = New System.Drawing.Point(101, 53)
        Me._textBox4.Name = "txt_backup_ftp_pass"
        Me._textBox4.Size = New System.Drawing.Size(388, 20)
        Me._textBox4.TabIndex = 1
        '
        '_textBox5
        '
        Me._textBox5.Location = New System.Drawing.Point(101, 27)
        Me._textBox5.Name = "txt_backup_ftp_server"
        Me._textBox5.Size = New System.Drawing.Size(388, 20)
        Me._textBox5.TabIndex = 0
        '
        '_label9
        '
        Me._label9.AutoSize = True
        Me._label9.Location = New System.Drawing.Point(492, 56)
        Me._label9.Name = "lbl_ver_recheck"
        Me._label9.Size = New System.Drawing.Size(54, 13)
        Me._label9.TabIndex = 2
        Me._label9.Text = "Prüfung: "
        '
        '_textBox6
        '
        Me._textBox6.Location = New System.Drawing.Point(89, 53)
        Me._textBox6.Name = "txt_backup_zip_ffmpeg"
        Me._textBox6.Size = New System.Drawing.Size(388, 20)
        Me._textBox6.TabIndex = 1
        '
        '_label7
        '
        Me._label7.AutoSize = True
        Me._label7.Location = New System.Drawing.Point(14, 56)
        Me._label7.Name = "lbl_backup_zip_ffmpeg"
        Me._label7.Size = New System.Drawing.Size(32, 13)
        Me._label7.TabIndex = 0
        Me._label7.Text = "Host:"
        '
        '_button1
        '
        Me._button1.Location = New System.Drawing.Point(544, 771)
        Me._button1.Name = "ButtonControl01"
        Me._button1.Size = New System.Drawing.Size(161, 23)
        Me._button1.TabIndex = 3
        Me._button1.Text = "ButtonControl01"
        Me._button1.UseVisualStyleBackColor = True
        '
        '_label15
        '
        Me._label15.AutoSize = True
        Me._label15.Location = New System.Drawing.Point(32, 77)
        Me._label15.Name = "LabelControl15"
        Me._label15.Size = New System.Drawing.Size(49, 13)
        Me._label15.TabIndex = 3
        Me._label15.Text = "LabelControl15"
        '
        '_label16
        '
        Me._label16.AutoSize = True
        Me._label16.Location = New System.Drawing.Point(32, 48)
        Me._label16.Name = "LabelControl16"
        Me._label16.Size = New System.Drawing.Size(49, 13)
        Me._label16.TabIndex = 2
        Me._label16.Text = "LabelControl16"
        '
        '_button3
        '
        Me._button3.Location = New System.Drawing.Point(116, 43)
        Me._button3.Name = "btn_backup_label_del"
        Me._button3.Size = New System.Drawing.Size(208, 23)
        Me._button3.TabIndex = 1
        Me._button3.Text = "Backups löschen"
        Me._button3.UseVisualStyleBackColor = True
        '
        '_button2
        '
        Me._button2.Location = New System.Drawing.Point(116, 72)
        Me._button2.Name = "ButtonControl02"
        Me._button2.Size = New System.Drawing.Size(208, 23)
        Me._button2.TabIndex = 0
        Me._button2.Text = "ButtonControl02"
        Me._button2.UseVisualStyleBackColor = True
        '
        '_groupBox4
        '
        Me._groupBox4.BackColor = System.Drawing.SystemColors.Control
        Me._groupBox4.Controls.Add(Me.Cbeigener)
        Me._groupBox4.Controls.Add(Me.Cbverschiedene2)
        Me._groupBox4.Controls.Add(Me.Cbverschiedene1)
        Me._groupBox4.Controls.Add(Me.Cb1und1)
        Me._groupBox4.Controls.Add(Me._stratoCheckBox)
        Me._groupBox4.Controls.Add(Me._toOnlineCheckBox)
        Me._groupBox4.Controls.Add(Me._cloudMeCheckBox)
        Me._groupBox4.Controls.Add(Me._label20)
        Me._groupBox4.Controls.Add(Me._label19)
        Me._groupBox4.Controls.Add(Me._tripleDesCheckBox)
        Me._groupBox4.Controls.Add(Me._rc2CheckBox)
        Me._groupBox4.Controls.Add(Me._desCheckBox)
        Me._groupBox4.Controls.Add(Me._label18)
        Me._groupBox4.Controls.Add(Me._rijndaelCheckBox)
        Me._groupBox4.Controls.Add(Me._passwordTextBox)
        Me._groupBox4.Controls.Add(Me._label17)
        Me._groupBox4.Controls.Add(Me._dropboxCheckBox)
        Me._groupBox4.Controls.Add(Me._localCheckBox)
        Me._groupBox4.Controls.Add(Me._ftpCheckBox)
        Me._groupBox4.Location = New System.Drawing.Point(37, 241)
        Me._groupBox4.Name = "gb_verify"
        Me._groupBox4.Size = New System.Drawing.Size(666, 143)
        Me._groupBox4.TabIndex = 5
        Me._groupBox4.TabStop = False
        Me._groupBox4.Text = "Überprüfung"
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
        '_stratoCheckBox
        '
        Me._stratoCheckBox.AutoSize = True
        Me._stratoCheckBox.Location = New System.Drawing.Point(385, 19)
        Me._stratoCheckBox.Name = "cb_ver_mysql_port"
        Me._stratoCheckBox.Size = New System.Drawing.Size(92, 17)
        Me._stratoCheckBox.TabIndex = 14
        Me._stratoCheckBox.Text = "MySQL - Port"
        Me._stratoCheckBox.UseVisualStyleBackColor = True
        '
        '_toOnlineCheckBox
        '
        Me._toOnlineCheckBox.AutoSize = True
        Me._toOnlineCheckBox.Location = New System.Drawing.Point(313, 19)
        Me._toOnlineCheckBox.Name = "lbl_ver_verify_lastrun"
        Me._toOnlineCheckBox.Size = New System.Drawing.Size(66, 17)
        Me._toOnlineCheckBox.TabIndex = 13
        Me._toOnlineCheckBox.Text = "MySQL - DB"
        Me._toOnlineCheckBox.UseVisualStyleBackColor = True
        '
        '_cloudMeCheckBox
        '
        Me._cloudMeCheckBox.AutoSize = True
        Me._cloudMeCheckBox.Location = New System.Drawing.Point(239, 19)
        Me._cloudMeCheckBox.Name = "lbl_ver_verify"
        Me._cloudMeCheckBox.Size = New System.Drawing.Size(68, 17)
        Me._cloudMeCheckBox.TabIndex = 12
        Me._cloudMeCheckBox.Text = "MySQL - PW"
        Me._cloudMeCheckBox.UseVisualStyleBackColor = True
        '
        '_label20
        '
        Me._label20.AutoSize = True
        Me._label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._label20.Location = New System.Drawing.Point(30, 122)
        Me._label20.Name = "cb_ver_mysql_pass"
        Me._label20.Size = New System.Drawing.Size(49, 12)
        Me._label20.TabIndex = 11
        Me._label20.Text = "PW-Hash"
        '
        '_label19
        '
        Me._label19.AutoSize = True
        Me._label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._label19.Location = New System.Drawing.Point(576, 70)
        Me._label19.Name = "cb_ver_mysql"
        Me._label19.Size = New System.Drawing.Size(84, 12)
        Me._label19.TabIndex = 10
        Me._label19.Text = "MySQL - Label"
        '
        '_tripleDesCheckBox
        '
        Me._tripleDesCheckBox.AutoSize = True
        Me._tripleDesCheckBox.Location = New System.Drawing.Point(387, 109)
        Me._tripleDesCheckBox.Name = "cb_ver_mysql_user"
        Me._tripleDesCheckBox.Size = New System.Drawing.Size(85, 17)
        Me._tripleDesCheckBox.TabIndex = 9
        Me._tripleDesCheckBox.Text = "MySQL - User"
        Me._tripleDesCheckBox.UseVisualStyleBackColor = True
        '
        '_rc2CheckBox
        '
        Me._rc2CheckBox.AutoSize = True
        Me._rc2CheckBox.Location = New System.Drawing.Point(271, 109)
        Me._rc2CheckBox.Name = "lbl_ver_recheck_seconds"
        Me._rc2CheckBox.Size = New System.Drawing.Size(92, 17)
        Me._rc2CheckBox.TabIndex = 8
        Me._rc2CheckBox.Text = "FTP - Zeichnung"
        Me._rc2CheckBox.UseVisualStyleBackColor = True
        '
        '_desCheckBox
        '
        Me._desCheckBox.AutoSize = True
        Me._desCheckBox.Location = New System.Drawing.Point(167, 109)
        Me._desCheckBox.Name = "txt_ver_recheck_every"
        Me._desCheckBox.Size = New System.Drawing.Size(80, 17)
        Me._desCheckBox.TabIndex = 7
        Me._desCheckBox.Text = "Anmeldedaten"
        Me._desCheckBox.UseVisualStyleBackColor = True
        '
        '_label18
        '
        Me._label18.AutoSize = True
        Me._label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._label18.Location = New System.Drawing.Point(12, 93)
        Me._label18.Name = "lbl_table_comment"
        Me._label18.Size = New System.Drawing.Size(64, 13)
        Me._label18.TabIndex = 6
        Me._label18.Text = "Kommentar:"
        '
        '_rijndaelCheckBox
        '
        Me._rijndaelCheckBox.AutoSize = True
        Me._rijndaelCheckBox.Location = New System.Drawing.Point(15, 109)
        Me._rijndaelCheckBox.Name = "CheckBoxControl01"
        Me._rijndaelCheckBox.Size = New System.Drawing.Size(140, 17)
        Me._rijndaelCheckBox.TabIndex = 5
        Me._rijndaelCheckBox.Text = "CheckBoxControl01"
        Me._rijndaelCheckBox.UseVisualStyleBackColor = True
        '
        '_passwordTextBox
        '
        Me._passwordTextBox.Location = New System.Drawing.Point(77, 67)
        Me._passwordTextBox.MaxLength = 255
        Me._passwordTextBox.Name = "txt_ver_mysql_user"
        Me._passwordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me._passwordTextBox.Size = New System.Drawing.Size(499, 20)
        Me._passwordTextBox.TabIndex = 4
        '
        '_label17
        '
        Me._label17.AutoSize = True
        Me._label17.Location = New System.Drawing.Point(12, 70)
        Me._label17.Name = "txt_ver_mysql_pass"
        Me._label17.Size = New System.Drawing.Size(53, 13)
        Me._label17.TabIndex = 3
        Me._label17.Text = "Username"
        '
        '_dropboxCheckBox
        '
        Me._dropboxCheckBox.AutoSize = True
        Me._dropboxCheckBox.Location = New System.Drawing.Point(167, 19)
        Me._dropboxCheckBox.Name = "txt_ver_mysql_db"
        Me._dropboxCheckBox.Size = New System.Drawing.Size(66, 17)
        Me._dropboxCheckBox.TabIndex = 2
        Me._dropboxCheckBox.Text = "MySQL - DB"
        Me._dropboxCheckBox.UseVisualStyleBackColor = True
        '
        '_localCheckBox
        '
        Me._localCheckBox.AutoSize = True
        Me._localCheckBox.Location = New System.Drawing.Point(77, 19)
        Me._localCheckBox.Name = "txt_ver_mysql_port"
        Me._localCheckBox.Size = New System.Drawing.Size(84, 17)
        Me._localCheckBox.TabIndex = 1
        Me._localCheckBox.Text = "MySQL - Info"
        Me._localCheckBox.UseVisualStyleBackColor = True
        '
        '_ftpCheckBox
        '
        Me._ftpCheckBox.AutoSize = True
        Me._ftpCheckBox.Location = New System.Drawing.Point(15, 19)
        Me._ftpCheckBox.Name = "cb_zip_exefolder"
        Me._ftpCheckBox.Size = New System.Drawing.Size(46, 17)
        Me._ftpCheckBox.TabIndex = 0
        Me._ftpCheckBox.Text = "7 Zip"
        Me._ftpCheckBox.UseVisualStyleBackColor = True
        '
        '_pathLabel2
        '
        Me._pathLabel2.AutoSize = True
        Me._pathLabel2.Location = New System.Drawing.Point(20, 43)
        Me._pathLabel2.Name = "LabelControl22"
        Me._pathLabel2.Size = New System.Drawing.Size(45, 13)
        Me._pathLabel2.TabIndex = 16
        Me._pathLabel2.Text = "lbl_backup_ftp_server"
        Me._pathLabel2.Visible = False
        '
        '_pathLabel
        '
        Me._pathLabel.AutoSize = True
        Me._pathLabel.Location = New System.Drawing.Point(20, 46)
        Me._pathLabel.Name = "LabelControl23"
        Me._pathLabel.Size = New System.Drawing.Size(45, 13)
        Me._pathLabel.TabIndex = 15
        Me._pathLabel.Text = "lbl_ver_file_backup"
        Me._pathLabel.Visible = False
        '
        '_label21
        '
        Me._label21.AutoSize = True
        Me._label21.Location = New System.Drawing.Point(20, 33)
        Me._label21.Name = "LabelControl21"
        Me._label21.Size = New System.Drawing.Size(49, 13)
        Me._label21.TabIndex = 14
        Me._label21.Text = "LabelControl21"
        '
        '_button4
        '
        Me._button4.Location = New System.Drawing.Point(167, 23)
        Me._button4.Name = "ButtonControl04"
        Me._button4.Size = New System.Drawing.Size(275, 23)
        Me._button4.TabIndex = 13
        Me._button4.Text = "ButtonControl04"
        Me._button4.UseVisualStyleBackColor = True
        '
        '_recodeWorker
        '
        Me._recodeWorker.WorkerSupportsCancellation = True
        '
        '_tabControl1
        '
        Me._tabControl1.Controls.Add(Me._tabPage1)
        Me._tabControl1.Controls.Add(Me._tabPage2)
        Me._tabControl1.Controls.Add(Me._tabPage3)
        Me._tabControl1.Controls.Add(Me._tabPage4)
        Me._tabControl1.Controls.Add(Me._tabPage5)
        Me._tabControl1.Controls.Add(Me.TabPage6)
        Me._tabControl1.Controls.Add(Me.TabPage7)
        Me._tabControl1.Controls.Add(Me.TabPage8)
        Me._tabControl1.Controls.Add(Me.TabPage9)
        Me._tabControl1.Controls.Add(Me.TabPage10)
        Me._tabControl1.HotTrack = True
        Me._tabControl1.Location = New System.Drawing.Point(37, 28)
        Me._tabControl1.Name = "tc_settings"
        Me._tabControl1.SelectedIndex = 0
        Me._tabControl1.Size = New System.Drawing.Size(666, 185)
        Me._tabControl1.TabIndex = 6
        '
        '_tabPage1
        '
        Me._tabPage1.BackColor = System.Drawing.SystemColors.Control
        Me._tabPage1.Controls.Add(Me.Cbftpversion)
        Me._tabPage1.Controls.Add(Me._label10)
        Me._tabPage1.Controls.Add(Me._label8)
        Me._tabPage1.Controls.Add(Me._label11)
        Me._tabPage1.Controls.Add(Me._textBox5)
        Me._tabPage1.Controls.Add(Me._label12)
        Me._tabPage1.Controls.Add(Me._textBox4)
        Me._tabPage1.Controls.Add(Me._label13)
        Me._tabPage1.Controls.Add(Me._textBox3)
        Me._tabPage1.Controls.Add(Me._label14)
        Me._tabPage1.Controls.Add(Me._textBox2)
        Me._tabPage1.Controls.Add(Me._label6)
        Me._tabPage1.Controls.Add(Me._label2)
        Me._tabPage1.Controls.Add(Me._label5)
        Me._tabPage1.Controls.Add(Me._textBox1)
        Me._tabPage1.Controls.Add(Me._label4)
        Me._tabPage1.Controls.Add(Me._label3)
        Me._tabPage1.Location = New System.Drawing.Point(4, 22)
        Me._tabPage1.Name = "tp_verify"
        Me._tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me._tabPage1.Size = New System.Drawing.Size(658, 159)
        Me._tabPage1.TabIndex = 0
        Me._tabPage1.Text = "VER"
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
        '_tabPage2
        '
        Me._tabPage2.BackColor = System.Drawing.SystemColors.Control
        Me._tabPage2.Controls.Add(Me.Cbdropboxversion)
        Me._tabPage2.Controls.Add(Me._label15)
        Me._tabPage2.Controls.Add(Me._button2)
        Me._tabPage2.Controls.Add(Me._label16)
        Me._tabPage2.Controls.Add(Me._button3)
        Me._tabPage2.Location = New System.Drawing.Point(4, 22)
        Me._tabPage2.Name = "tp_backup_tray"
        Me._tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me._tabPage2.Size = New System.Drawing.Size(658, 159)
        Me._tabPage2.TabIndex = 1
        Me._tabPage2.Text = "MySQL - DB"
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
        '_tabPage3
        '
        Me._tabPage3.BackColor = System.Drawing.SystemColors.Control
        Me._tabPage3.Controls.Add(Me.Cblokalversion)
        Me._tabPage3.Controls.Add(Me._label23)
        Me._tabPage3.Controls.Add(Me._label9)
        Me._tabPage3.Controls.Add(Me._label7)
        Me._tabPage3.Controls.Add(Me._textBox6)
        Me._tabPage3.Location = New System.Drawing.Point(4, 22)
        Me._tabPage3.Name = "tp_zip"
        Me._tabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me._tabPage3.Size = New System.Drawing.Size(658, 159)
        Me._tabPage3.TabIndex = 2
        Me._tabPage3.Text = "ZIP"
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
        '_label23
        '
        Me._label23.AutoSize = True
        Me._label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._label23.Location = New System.Drawing.Point(492, 29)
        Me._label23.Name = "lbl_backup_ftp_server"
        Me._label23.Size = New System.Drawing.Size(46, 13)
        Me._label23.TabIndex = 11
        Me._label23.Text = "Logfile:"
        '
        '_tabPage4
        '
        Me._tabPage4.BackColor = System.Drawing.SystemColors.Control
        Me._tabPage4.Controls.Add(Me.Cbcloudmeversion)
        Me._tabPage4.Controls.Add(Me._textBox7)
        Me._tabPage4.Controls.Add(Me._textBox8)
        Me._tabPage4.Controls.Add(Me._label26)
        Me._tabPage4.Controls.Add(Me._label27)
        Me._tabPage4.Location = New System.Drawing.Point(4, 22)
        Me._tabPage4.Name = "TabPageControl04"
        Me._tabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me._tabPage4.Size = New System.Drawing.Size(658, 159)
        Me._tabPage4.TabIndex = 3
        Me._tabPage4.Text = "MySQL - PW"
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
        '_textBox7
        '
        Me._textBox7.Location = New System.Drawing.Point(109, 54)
        Me._textBox7.Name = "TextBoxControl08"
        Me._textBox7.Size = New System.Drawing.Size(510, 20)
        Me._textBox7.TabIndex = 7
        '
        '_textBox8
        '
        Me._textBox8.Location = New System.Drawing.Point(109, 80)
        Me._textBox8.Name = "txt_backup_gdrive_folder"
        Me._textBox8.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me._textBox8.Size = New System.Drawing.Size(510, 20)
        Me._textBox8.TabIndex = 8
        '
        '_label26
        '
        Me._label26.AutoSize = True
        Me._label26.Location = New System.Drawing.Point(25, 57)
        Me._label26.Name = "lbl_backup_zip_pass"
        Me._label26.Size = New System.Drawing.Size(78, 13)
        Me._label26.TabIndex = 9
        Me._label26.Text = "Passwordhash"
        '
        '_label27
        '
        Me._label27.AutoSize = True
        Me._label27.Location = New System.Drawing.Point(25, 83)
        Me._label27.Name = "lbl_backup_gdrive_folder"
        Me._label27.Size = New System.Drawing.Size(53, 13)
        Me._label27.TabIndex = 10
        Me._label27.Text = "Username"
        '
        '_tabPage5
        '
        Me._tabPage5.BackColor = System.Drawing.SystemColors.Control
        Me._tabPage5.Controls.Add(Me.Cbtonlineversion)
        Me._tabPage5.Controls.Add(Me._textBox9)
        Me._tabPage5.Controls.Add(Me._textBox10)
        Me._tabPage5.Controls.Add(Me._label28)
        Me._tabPage5.Controls.Add(Me._label29)
        Me._tabPage5.Location = New System.Drawing.Point(4, 22)
        Me._tabPage5.Name = "tp_mysql"
        Me._tabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me._tabPage5.Size = New System.Drawing.Size(658, 159)
        Me._tabPage5.TabIndex = 4
        Me._tabPage5.Text = "GMAIL"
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
        '_textBox9
        '
        Me._textBox9.Location = New System.Drawing.Point(116, 56)
        Me._textBox9.Name = "txt_backup_mysql_user"
        Me._textBox9.Size = New System.Drawing.Size(510, 20)
        Me._textBox9.TabIndex = 11
        '
        '_textBox10
        '
        Me._textBox10.Location = New System.Drawing.Point(116, 82)
        Me._textBox10.Name = "txt_backup_mysql_pass"
        Me._textBox10.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me._textBox10.Size = New System.Drawing.Size(510, 20)
        Me._textBox10.TabIndex = 12
        '
        '_label28
        '
        Me._label28.AutoSize = True
        Me._label28.Location = New System.Drawing.Point(32, 59)
        Me._label28.Name = "lbl_backup_mysql_user"
        Me._label28.Size = New System.Drawing.Size(78, 13)
        Me._label28.TabIndex = 13
        Me._label28.Text = "Passwordhash"
        '
        '_label29
        '
        Me._label29.AutoSize = True
        Me._label29.Location = New System.Drawing.Point(32, 85)
        Me._label29.Name = "lbl_backup_mysql_pass"
        Me._label29.Size = New System.Drawing.Size(53, 13)
        Me._label29.TabIndex = 14
        Me._label29.Text = "Username"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.Cbstratoversion)
        Me.TabPage6.Controls.Add(Me.TextBox11)
        Me.TabPage6.Controls.Add(Me.TextBox12)
        Me.TabPage6.Controls.Add(Me.Label30)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "tp_dropbox"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(658, 159)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "MySQL - Port"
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
        '_label22
        '
        Me._label22.AutoSize = True
        Me._label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._label22.Location = New System.Drawing.Point(34, 219)
        Me._label22.Name = "lbl_ver_file_backup"
        Me._label22.Size = New System.Drawing.Size(65, 16)
        Me._label22.TabIndex = 7
        Me._label22.Text = "Backupinfo"
        '
        '_groupBox1
        '
        Me._groupBox1.BackColor = System.Drawing.SystemColors.Control
        Me._groupBox1.Controls.Add(Me._zipCheckBox)
        Me._groupBox1.Location = New System.Drawing.Point(37, 380)
        Me._groupBox1.Name = "btn_ver_now"
        Me._groupBox1.Size = New System.Drawing.Size(666, 64)
        Me._groupBox1.TabIndex = 8
        Me._groupBox1.TabStop = False
        Me._groupBox1.Text = "Zeitplanung"
        '
        '_zipCheckBox
        '
        Me._zipCheckBox.AutoSize = True
        Me._zipCheckBox.Location = New System.Drawing.Point(15, 29)
        Me._zipCheckBox.Name = "lbl_ver_ftp_verify_total"
        Me._zipCheckBox.Size = New System.Drawing.Size(340, 17)
        Me._zipCheckBox.TabIndex = 0
        Me._zipCheckBox.Text = "Nur bei einem Backup überprüfen und online verifizieren"
        Me._zipCheckBox.UseVisualStyleBackColor = True
        '
        '_groupBox2
        '
        Me._groupBox2.BackColor = System.Drawing.SystemColors.Control
        Me._groupBox2.Controls.Add(Me._pathLabel2)
        Me._groupBox2.Controls.Add(Me._button4)
        Me._groupBox2.Controls.Add(Me._pathLabel)
        Me._groupBox2.Controls.Add(Me._label21)
        Me._groupBox2.Location = New System.Drawing.Point(37, 450)
        Me._groupBox2.Name = "lbl_ver_ftp_verify"
        Me._groupBox2.Size = New System.Drawing.Size(666, 64)
        Me._groupBox2.TabIndex = 9
        Me._groupBox2.TabStop = False
        Me._groupBox2.Text = "Backupinfo"
        '
        '_groupBox3
        '
        Me._groupBox3.BackColor = System.Drawing.SystemColors.Control
        Me._groupBox3.Controls.Add(Me._label24)
        Me._groupBox3.Controls.Add(Me._label25)
        Me._groupBox3.Controls.Add(Me._numericUpDown1)
        Me._groupBox3.Location = New System.Drawing.Point(37, 515)
        Me._groupBox3.Name = "btn_ver_check_ftp"
        Me._groupBox3.Size = New System.Drawing.Size(666, 84)
        Me._groupBox3.TabIndex = 10
        Me._groupBox3.TabStop = False
        Me._groupBox3.Text = "Online überprüfen"
        '
        '_label24
        '
        Me._label24.Location = New System.Drawing.Point(202, 13)
        Me._label24.Name = "LabelControl26"
        Me._label24.Size = New System.Drawing.Size(458, 68)
        Me._label24.TabIndex = 58
        Me._label24.Text = resources.GetString("LabelControl26.Text")
        '
        '_label25
        '
        Me._label25.AutoSize = True
        Me._label25.Location = New System.Drawing.Point(75, 30)
        Me._label25.Name = "lbl_ver_count"
        Me._label25.Size = New System.Drawing.Size(121, 13)
        Me._label25.TabIndex = 57
        Me._label25.Text = "Prüfung wiederholen"
        '
        '_numericUpDown1
        '
        Me._numericUpDown1.Location = New System.Drawing.Point(15, 28)
        Me._numericUpDown1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me._numericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me._numericUpDown1.Name = "nud_ziplevel"
        Me._numericUpDown1.Size = New System.Drawing.Size(54, 20)
        Me._numericUpDown1.TabIndex = 56
        Me._numericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        '_checkBox1
        '
        Me._checkBox1.AutoSize = True
        Me._checkBox1.Location = New System.Drawing.Point(12, 19)
        Me._checkBox1.Name = "cb_ftp_label"
        Me._checkBox1.Size = New System.Drawing.Size(181, 17)
        Me._checkBox1.TabIndex = 11
        Me._checkBox1.Text = "Sperren, wenn ein Backup läuft"
        Me._checkBox1.UseVisualStyleBackColor = True
        '
        '_groupBox5
        '
        Me._groupBox5.BackColor = System.Drawing.SystemColors.Control
        Me._groupBox5.Controls.Add(Me.CheckBox4)
        Me._groupBox5.Controls.Add(Me._checkBox3)
        Me._groupBox5.Controls.Add(Me._checkBox2)
        Me._groupBox5.Controls.Add(Me._checkBox1)
        Me._groupBox5.Location = New System.Drawing.Point(40, 605)
        Me._groupBox5.Name = "gb_backup_tray"
        Me._groupBox5.Size = New System.Drawing.Size(663, 57)
        Me._groupBox5.TabIndex = 12
        Me._groupBox5.TabStop = False
        Me._groupBox5.Text = "Im Tray anzeigen"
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
        '_checkBox3
        '
        Me._checkBox3.AutoSize = True
        Me._checkBox3.Location = New System.Drawing.Point(12, 34)
        Me._checkBox3.Name = "cb_tray_what"
        Me._checkBox3.Size = New System.Drawing.Size(101, 17)
        Me._checkBox3.TabIndex = 13
        Me._checkBox3.Text = "Verlauf anzeigen"
        Me._checkBox3.UseVisualStyleBackColor = True
        '
        '_checkBox2
        '
        Me._checkBox2.AutoSize = True
        Me._checkBox2.Location = New System.Drawing.Point(215, 19)
        Me._checkBox2.Name = "cb_tray_when"
        Me._checkBox2.Size = New System.Drawing.Size(194, 17)
        Me._checkBox2.TabIndex = 12
        Me._checkBox2.Text = "Icon anzeigen, wenn kein Dienst läuft"
        Me._checkBox2.UseVisualStyleBackColor = True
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
        Me.GroupBox7.Controls.Add(Me.smsPasswordTextBox)
        Me.GroupBox7.Controls.Add(Me.smsUserTextBox)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.smsNumberTextBox)
        Me.GroupBox7.Controls.Add(Me.Label46)
        Me.GroupBox7.Controls.Add(Me.emailTextBox)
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
        'smsPasswordTextBox
        '
        Me.smsPasswordTextBox.Location = New System.Drawing.Point(499, 38)
        Me.smsPasswordTextBox.Name = "Tbsmspasswort"
        Me.smsPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.smsPasswordTextBox.Size = New System.Drawing.Size(134, 20)
        Me.smsPasswordTextBox.TabIndex = 10
        '
        'smsUserTextBox
        '
        Me.smsUserTextBox.Location = New System.Drawing.Point(302, 38)
        Me.smsUserTextBox.Name = "Tbsmsbenutzer"
        Me.smsUserTextBox.Size = New System.Drawing.Size(134, 20)
        Me.smsUserTextBox.TabIndex = 9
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
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label47.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label47.Location = New System.Drawing.Point(12, 60)
        Me.Label47.Name = "Label45"
        Me.Label47.Size = New System.Drawing.Size(550, 26)
        Me.Label47.TabIndex = 6
        Me.Label47.Text = resources.GetString("Label45.Text")
        '
        'smsNumberTextBox
        '
        Me.smsNumberTextBox.Location = New System.Drawing.Point(105, 38)
        Me.smsNumberTextBox.Name = "TextBoxControl12"
        Me.smsNumberTextBox.Size = New System.Drawing.Size(100, 20)
        Me.smsNumberTextBox.TabIndex = 5
        Me.smsNumberTextBox.Text = "TextBoxControl12"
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
        'emailTextBox
        '
        Me.emailTextBox.Location = New System.Drawing.Point(157, 16)
        Me.emailTextBox.Name = "txt_ver_file_version"
        Me.emailTextBox.Size = New System.Drawing.Size(233, 20)
        Me.emailTextBox.TabIndex = 3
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
        Me.Controls.Add(Me._groupBox5)
        Me.Controls.Add(Me._groupBox3)
        Me.Controls.Add(Me._groupBox2)
        Me.Controls.Add(Me._groupBox1)
        Me.Controls.Add(Me._label22)
        Me.Controls.Add(Me._tabControl1)
        Me.Controls.Add(Me._groupBox4)
        Me.Controls.Add(Me._button1)
        Me.Controls.Add(Me._label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form2"
        Me.Text = "MySQLb Options"
        Me._groupBox4.ResumeLayout(False)
        Me._groupBox4.PerformLayout()
        Me._tabControl1.ResumeLayout(False)
        Me._tabPage1.ResumeLayout(False)
        Me._tabPage1.PerformLayout()
        Me._tabPage2.ResumeLayout(False)
        Me._tabPage2.PerformLayout()
        Me._tabPage3.ResumeLayout(False)
        Me._tabPage3.PerformLayout()
        Me._tabPage4.ResumeLayout(False)
        Me._tabPage4.PerformLayout()
        Me._tabPage5.ResumeLayout(False)
        Me._tabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me._groupBox1.ResumeLayout(False)
        Me._groupBox1.PerformLayout()
        Me._groupBox2.ResumeLayout(False)
        Me._groupBox2.PerformLayout()
        Me._groupBox3.ResumeLayout(False)
        Me._groupBox3.PerformLayout()
        CType(Me._numericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._groupBox5.ResumeLayout(False)
        Me._groupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
