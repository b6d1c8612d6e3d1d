' This panel lets the user choose backup targets, pick one encryption option, test an FTP login
' and choose a local folder, and when it loads it fills its fields from a local SQL Server Compact
' database. The constructor sets BasePath before anything else, and the Load handler later places
' it between two resolved strings to build the connection string. So BasePath has to be set before
' the panel loads. Each target check box, once checked, enables the tab control, switches to its
' own tab and enables Form7's NextButton. The encryption check boxes clear one another, and the
' Load handler splits its queries into separate Try blocks so that one failure does not stop the
' others.
Imports Starksoft.Net.Ftp

Public Class BackupTargetsPanel
    Public Sub New()
        ' The application base directory plus a resolved suffix. This is assigned before
        ' InitializeComponent, so it is already in place when the Load handler reads it to locate
        ' the database.
        Me.BasePath = AppDomain.CurrentDomain.BaseDirectory & StringResolver.ResolveString(-896947964)
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' This field is public and writable, so outside code can point the panel at another database
    ''' location. The change only has an effect if made before Load runs, because Load reads it
    ''' once.
    ''' </summary>
    Public BasePath As String

    Private Sub FirstTargetCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstTargetCheckBox.CheckedChanged
        ' Only the change to checked does anything. Clearing the box later leaves the tab control
        ' enabled and the Next button in whatever state it was in, so the handlers never disable
        ' Next again.
        If FirstTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage1
            ' Checking any target enables the Next button of the wizard (Form7).
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub SecondTargetCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondTargetCheckBox.CheckedChanged
        If SecondTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage2
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub ThirdTargetCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThirdTargetCheckBox.CheckedChanged
        If ThirdTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage3
            Form7.NextButton.Enabled = True
        End If
    End Sub
    Private Sub BrowseLocalButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseLocalButton.Click
        ' Form3 is shown non-modally, so this handler returns at once and nothing chosen on that
        ' form is read back here.
        Form3.Show()
    End Sub
    Private Sub OpenWebsiteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenWebsiteButton.Click
        ' Process.Start passes the resolved string to the shell, which opens it with the system's
        ' default handler for that kind of target.
        Process.Start(StringResolver.ResolveString(-896992257))
    End Sub
    ''' <summary>
    ''' This runs on every mouse click inside the text box, not on focus or typing. Cancelling the
    ''' dialog keeps the previous text; OK replaces it with SelectedPath.
    ''' </summary>
    Private Sub DropboxFolderTextBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DropboxFolderTextBox.MouseClick
        Dim FolderBrowserDialog1 As FolderBrowserDialog
        Dim ergebnis As DialogResult
        Dim strOrdner As String = String.Empty
        FolderBrowserDialog1 = New FolderBrowserDialog
        FolderBrowserDialog1.Description = StringResolver.ResolveString(-897000881)
        ' Passing Me makes the panel the dialog's owner, so the dialog stays in front of it while
        ' open.
        ergebnis = FolderBrowserDialog1.ShowDialog(Me)
        If (ergebnis = DialogResult.OK) Then
            strOrdner = FolderBrowserDialog1.SelectedPath
            DropboxFolderTextBox.Text = strOrdner
        End If
    End Sub
    ''' <summary>
    ''' The test only checks that a session can be opened and the login is accepted. Success means
    ''' Open returned without throwing; nothing is listed or transferred, and RemotePathTextBox is
    ''' not used here.
    ''' </summary>
    Private Sub TestFtpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TestFtpButton.Click
        Dim Host As String = HostTextBox.Text
        Dim User As String = UserNameTextBox.Text
        Dim Pass As String = FtpPasswordTextBox.Text
        Try
            ' CInt throws on empty or non-numeric text and rounds a fractional value. Like a
            ' failed Open, that shows the failure message.
            Dim Port As Integer = CInt(PortTextBox.Text)
            Dim ftp As New FtpClient(Host.ToString, Port)
            ftp.FileTransferType = TransferType.Binary
            ' Active mode only matters for FTP data connections, where the server connects back to
            ' the client. Logging in uses only the control connection, so this setting does not
            ' decide whether the test passes.
            ftp.DataTransferMode = TransferMode.Active
            ftp.Open(User, Pass)
        Catch ex As Exception
            ' An exception from any step, whether the port conversion, the client constructor or
            ' the login, ends here with the same message. Exit Sub keeps the success message from
            ' appearing as well.
            MsgBox(StringResolver.ResolveString(-897000545))
            Exit Sub
        End Try

        ' This line is reached only when every statement in the Try block finished without an
        ' exception.
        MsgBox(StringResolver.ResolveString(-897000494))
    End Sub

    ''' <summary>
    ''' These four boxes form a group where at most one stays checked. Setting another box to False
    ''' raises that box's CheckedChanged, but its handler acts only on True, so the chain stops
    ''' after one level. Example: with Rijndael checked, checking Tdes clears Rijndael; Rijndael's
    ''' handler then sees False and does nothing.
    ''' </summary>
    Private Sub RcloneCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RcloneCheckBox.CheckedChanged
        ' Unchecking a box clears nothing else, so all four may end up clear; the rule is at most
        ' one checked, not exactly one.
        If RcloneCheckBox.Checked = True Then
            TdesCheckBox.Checked = False
            DesCheckBox.Checked = False
            RijndaelCheckBox.Checked = False
        End If
    End Sub

    Private Sub TdesCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TdesCheckBox.CheckedChanged
        If TdesCheckBox.Checked = True Then
            RcloneCheckBox.Checked = False
            DesCheckBox.Checked = False
            RijndaelCheckBox.Checked = False
        End If
    End Sub

    Private Sub DesCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DesCheckBox.CheckedChanged
        If DesCheckBox.Checked = True Then
            RcloneCheckBox.Checked = False
            TdesCheckBox.Checked = False
            RijndaelCheckBox.Checked = False
        End If
    End Sub

    Private Sub RijndaelCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RijndaelCheckBox.CheckedChanged
        If RijndaelCheckBox.Checked = True Then
            RcloneCheckBox.Checked = False
            TdesCheckBox.Checked = False
            DesCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The connection is opened outside any Try, so a missing or unreadable database makes Open
    ''' throw out of Load. Every query after that sits in a Try whose Catch is empty, so a failed
    ''' query just leaves its controls unchanged, with no message shown.
    ''' </summary>
    Private Sub BackupTargetsPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cmd As SqlServerCe.SqlCeCommand
        Dim dr As SqlServerCe.SqlCeDataReader
        Dim Sql As String
        Dim sqlVerbindung As New SqlServerCe.SqlCeConnection(StringResolver.ResolveString(-896954356) & Me.BasePath & StringResolver.ResolveString(-896954311))
        sqlVerbindung.Open()
        Try
            ' Both lists are cleared first so that loading again does not add every profile a
            ' second time.
            ProfileComboBox.Items.Clear()
            ProfileSecondComboBox.Items.Clear()
            Sql = StringResolver.ResolveString(-897000498)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                ' Each non-null value in the column goes into both lists, so the two combo boxes
                ' hold the same items in the same order. A null value goes into neither, and a
                ' duplicate value is added once for every row it appears in.
                If Not IsDBNull(dr(StringResolver.ResolveString(-896928025))) Then
                    ProfileComboBox.Items.Add(CType(dr(StringResolver.ResolveString(-896928025)), String))
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896928025))) Then
                    ProfileSecondComboBox.Items.Add(CType(dr(StringResolver.ResolveString(-896928025)), String))
                End If
            End While
            dr.Close()
        Catch ex As Exception
        End Try
        ' Five queries share one Try with a bare Catch. If one throws, the queries after it in
        ' this block are skipped, but controls filled before the failure keep their values and the
        ' later blocks below still run.
        Try
            Sql = StringResolver.ResolveString(-896955776)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            ' If a query returns several rows, each non-null value overwrites the one before, so
            ' the last row wins. If it returns no rows, the controls keep their designer values.
            While dr.Read
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    ' Here the column that fills user name boxes elsewhere goes into the tenth
                    ' target's folder box. The column that sets the ninth and eighth profile combo
                    ' boxes goes into the tenth target's user box.
                    TenthTargetFolderTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    TenthTargetPasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896928010))) Then
                    TenthTargetUserTextBox.Text = CType(dr(StringResolver.ResolveString(-896928010)), String)
                End If
            End While
            dr.Close()
            Sql = StringResolver.ResolveString(-896954946)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    NinthTargetUserTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    NinthTargetPasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896928010))) Then
                    ' The profile lists were filled in the first block, so a stored value that
                    ' matches an item shows as that item. If the first block failed, only the text
                    ' is set.
                    ProfileSecondComboBox.Text = CType(dr(StringResolver.ResolveString(-896928010)), String)
                End If
            End While
            dr.Close()
            Sql = StringResolver.ResolveString(-896955225)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    EighthTargetUserTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    EighthTargetPasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896928010))) Then
                    ProfileComboBox.Text = CType(dr(StringResolver.ResolveString(-896928010)), String)
                End If
            End While
            dr.Close()
            Sql = StringResolver.ResolveString(-896954576)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    SeventhTargetUserTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    SeventhTargetPasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
            End While
            dr.Close()
            Sql = StringResolver.ResolveString(-896954300)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                ' These five columns fill the same boxes that TestFtpButton_Click reads, so loaded
                ' settings can be tested straight away. The port is stored as text and converted
                ' only when tested, where CInt can reject it.
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935117))) Then
                    HostTextBox.Text = CType(dr(StringResolver.ResolveString(-896935117)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    UserNameTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    FtpPasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935081))) Then
                    PortTextBox.Text = CType(dr(StringResolver.ResolveString(-896935081)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935089))) Then
                    RemotePathTextBox.Text = CType(dr(StringResolver.ResolveString(-896935089)), String)
                End If
            End While
        Catch
        End Try
        ' The CloudMe, fifth and sixth target queries each have their own Try. A failure in one of
        ' them does not stop the others, or the FTP block above, from filling their fields.
        Try
            Sql = StringResolver.ResolveString(-896953996)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    CloudMeUserTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    CloudMePasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
            End While
            dr.Close()
        Catch ex As Exception
        End Try
        Try
            Sql = StringResolver.ResolveString(-896954643)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    FifthTargetUserTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    FifthTargetPasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
            End While
            dr.Close()
        Catch ex As Exception
        End Try
        Try
            Sql = StringResolver.ResolveString(-896954492)
            cmd = New SqlServerCe.SqlCeCommand(Sql, sqlVerbindung)
            cmd.ExecuteNonQuery()
            dr = cmd.ExecuteReader
            While dr.Read
                If Not IsDBNull(dr(StringResolver.ResolveString(-896935130))) Then
                    SixthTargetUserTextBox.Text = CType(dr(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(dr(StringResolver.ResolveString(-896927987))) Then
                    SixthTargetPasswordTextBox.Text = CType(dr(StringResolver.ResolveString(-896927987)), String)
                End If
            End While
            dr.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The fourth through tenth target check boxes follow the same pattern as the first three. Each
    ''' one selects only its own TargetTabPage, so the last box checked decides which tab is shown.
    ''' </summary>
    Private Sub FourthTargetCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FourthTargetCheckBox.CheckedChanged
        If FourthTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage4
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub FifthTargetCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FifthTargetCheckBox.CheckedChanged
        If FifthTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage5
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub SixthTargetCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SixthTargetCheckBox.CheckedChanged
        If SixthTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage6
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub SeventhTargetCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles SeventhTargetCheckBox.CheckedChanged
        If SeventhTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage7
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub EighthTargetCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles EighthTargetCheckBox.CheckedChanged
        If EighthTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage8
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub NinthTargetCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles NinthTargetCheckBox.CheckedChanged
        If NinthTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage9
            Form7.NextButton.Enabled = True
        End If
    End Sub

    Private Sub TenthTargetCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles TenthTargetCheckBox.CheckedChanged
        If TenthTargetCheckBox.Checked = True Then
            TargetTabControl.Enabled = True
            TargetTabControl.SelectedTab = TargetTabPage10
            ' TargetTabPage10 is the last page these handlers select. A new target needs its own
            ' check box, tab page and handler in this same pattern.
            Form7.NextButton.Enabled = True
        End If
    End Sub
End Class
