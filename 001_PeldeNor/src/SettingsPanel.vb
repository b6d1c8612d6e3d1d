''' <summary>
''' Loads saved settings from a local SQL Server Compact database into the panel's controls when the
''' panel loads, and handles the panel's buttons and check boxes. The load handler opens one
''' connection and runs a chain of queries grouped into separate Try blocks. Each query copies only
''' non-null column values into numbered text boxes or the two combo boxes, and the connection is
''' closed once at the end. The FTP test button later reads back the server, user, password and port
''' boxes filled by one of those queries. The algorithm check boxes act as an exclusive group, and
''' the numbered check boxes choose a tab and enable the Next button of the wizard form.
''' </summary>
Public Class SettingsPanel

    ''' <summary>
    ''' Public so another form can point the panel at a different file before it loads, since Load
    ''' reads the field only once. The default is a file named Einstellungen.sdf in the
    ''' application's base directory, not the working directory.
    ''' </summary>
    Public _databasePath As String = AppDomain.CurrentDomain.BaseDirectory & "Einstellungen.sdf"

    Private Sub SettingsPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The connection is opened outside every Try. A missing or unopenable database file
        ' therefore throws out of Load before any control is filled.
        Dim verbindung As New SqlServerCe.SqlCeConnection("Datasource=" & _databasePath & ";Password=YOUR_DATABASE_PASSWORD")
        verbindung.Open()

        Try
            ' Both lists are emptied first so each load starts from nothing instead of appending
            ' to names already present.
            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()
            Dim sql As String = "SELECT * FROM [Ftpname]"
            Dim comand As New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            Dim reader As SqlServerCe.SqlCeDataReader
            reader = comand.ExecuteReader
            ' Each row of Ftpname adds its name to both lists, so the two combo boxes offer the
            ' same choices. Null names are skipped, and a name stored twice appears twice in each
            ' list.
            While reader.Read
                If Not IsDBNull(reader("ftpname")) Then
                    ComboBox1.Items.Add(CType(reader("ftpname"), String))
                End If
                If Not IsDBNull(reader("ftpname")) Then
                    ComboBox2.Items.Add(CType(reader("ftpname"), String))
                End If
            End While
            ' If anything in this block throws, the lists keep whatever was added so far and
            ' loading carries on with the next block without a message.
            reader.Close()
        Catch ex As Exception

        End Try

        ' The five queries in this block share one Try. An exception in any of them skips the
        ' remaining queries of the block, shows the error text, and continues with the next block.
        ' Boxes filled before the failure keep their values.
        Try
            Dim sql As String = StringResolver.ResolveString(-896955776)
            Dim comand As New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            Dim reader As SqlServerCe.SqlCeDataReader
            reader = comand.ExecuteReader
            ' When a query returns several rows, each row overwrites the same boxes, so the last
            ' row's non-null values are what remain. For example, with rows "a" then "b" the box
            ' shows "b". A null column leaves the box's earlier text untouched.
            While reader.Read

                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox19.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox20.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896928010))) Then
                    TextBox21.Text = CType(reader(StringResolver.ResolveString(-896928010)), String)
                End If

            End While
            reader.Close()

            sql = StringResolver.ResolveString(-896954946)
            comand = New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            reader = comand.ExecuteReader
            While reader.Read
                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox17.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox18.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896928010))) Then
                    ' This runs after the first block has filled ComboBox2's list, so the stored
                    ' selection can match one of the names read from Ftpname.
                    ComboBox2.Text = CType(reader(StringResolver.ResolveString(-896928010)), String)
                End If

            End While
            reader.Close()

            sql = StringResolver.ResolveString(-896955225)
            comand = New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            reader = comand.ExecuteReader
            While reader.Read
                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox15.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox16.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896928010))) Then
                    ' Same as above for ComboBox1, whose list was filled from the same table.
                    ComboBox1.Text = CType(reader(StringResolver.ResolveString(-896928010)), String)
                End If
            End While
            reader.Close()

            sql = StringResolver.ResolveString(-896954576)
            comand = New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            reader = comand.ExecuteReader
            While reader.Read
                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox13.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox14.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If
            End While
            reader.Close()

            sql = StringResolver.ResolveString(-896954300)
            comand = New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            reader = comand.ExecuteReader
            ' TextBox1 to TextBox4 filled here are the server, user, password and port that the
            ' connection test button reads.
            While reader.Read
                If Not IsDBNull(reader(StringResolver.ResolveString(-896935117))) Then
                    TextBox1.Text = CType(reader(StringResolver.ResolveString(-896935117)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox2.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox3.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896935081))) Then
                    TextBox4.Text = CType(reader(StringResolver.ResolveString(-896935081)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896935089))) Then
                    TextBox5.Text = CType(reader(StringResolver.ResolveString(-896935089)), String)
                End If
            End While
            reader.Close()


        Catch ex As Exception
            MsgBox(StringResolver.ResolveString(-896936318) & ex.Message)
        End Try

        Try
            ' From here on, each query has its own Try, so a failure in one still lets the
            ' following ones run, each with its own message prefix.
            Dim sql As String = StringResolver.ResolveString(-896953996)
            Dim comand As New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            Dim reader As SqlServerCe.SqlCeDataReader
            reader = comand.ExecuteReader
            While reader.Read

                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox7.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If
                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox8.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If

            End While
            reader.Close()

        Catch ex As Exception
            MsgBox(StringResolver.ResolveString(-896936310) & ex.Message)
        End Try

        Try
            Dim sql As String = StringResolver.ResolveString(-896954643)
            Dim comand As New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            Dim reader As SqlServerCe.SqlCeDataReader
            reader = comand.ExecuteReader
            While reader.Read
                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox9.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox10.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If

            End While
            reader.Close()

        Catch ex As Exception
            MsgBox(StringResolver.ResolveString(-896936270) & ex.Message)
        End Try

        Try
            Dim sql As String = StringResolver.ResolveString(-896954492)
            Dim comand As New SqlServerCe.SqlCeCommand(sql, verbindung)
            comand.ExecuteNonQuery()

            Dim reader As SqlServerCe.SqlCeDataReader
            reader = comand.ExecuteReader
            While reader.Read
                If Not IsDBNull(reader(StringResolver.ResolveString(-896935130))) Then
                    TextBox11.Text = CType(reader(StringResolver.ResolveString(-896935130)), String)
                End If

                If Not IsDBNull(reader(StringResolver.ResolveString(-896927987))) Then
                    TextBox12.Text = CType(reader(StringResolver.ResolveString(-896927987)), String)
                End If

            End While
            reader.Close()

        Catch ex As Exception
            MsgBox(StringResolver.ResolveString(-896936262) & ex.Message)
        End Try

        ' Reached after every block because each block catches its own exceptions. The one
        ' connection serves all queries and is closed only here.
        verbindung.Close()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Process.Start with a web address hands it to the system's default handler, usually the
        ' browser.
        System.Diagnostics.Process.Start("https://www.dropbox.com/delist")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Uses the project's default instance of Form3, so repeated clicks show the same form
        ' rather than creating new ones.
        My.Forms.Form3.Show()
    End Sub

    Private Sub TextBox6_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox6.MouseClick
        Dim auswahl As String = String.Empty
        Dim browser As FolderBrowserDialog
        Dim result As DialogResult
        browser = New FolderBrowserDialog
        browser.Description = "auswahl"

        ' The dialog is modal to this panel. TextBox6 changes only when the user confirms a
        ' folder, so cancelling keeps the previous path.
        result = browser.ShowDialog(Me)
        If result = DialogResult.OK Then
            auswahl = browser.SelectedPath
            TextBox6.Text = auswahl
        End If

    End Sub

    ''' <summary>
    ''' Tests whether a login succeeds with the values currently in the boxes. It connects, reports
    ''' the outcome and disconnects at once without transferring anything. Unsaved edits are tested
    ''' as typed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim server As String = TextBox1.Text
        Dim user As String = TextBox2.Text
        Dim pass As String = TextBox3.Text
        ' The port text must be a whole number. Empty or non-numeric text is reported as a failed
        ' connection.
        Dim port As Integer
        If Not Integer.TryParse(TextBox4.Text, port) Then
            MsgBox("Verbindung Fehlgeschlagen")
            Exit Sub
        End If

        Dim ftp As Starksoft.Net.Ftp.FtpClient = New Starksoft.Net.Ftp.FtpClient(server, port)

        ' Binary transfers and passive data mode are set before Open so the session is established
        ' with them already in place.
        ftp.FileTransferType = Starksoft.Net.Ftp.TransferType.Binary
        ftp.DataTransferMode = Starksoft.Net.Ftp.TransferMode.Passive

        Try
            ' Only Open is guarded. Any exception it raises, whether from name resolution, a
            ' refused connection or rejected credentials, ends up as the same failure message.
            ftp.Open(user, pass)
        Catch ex As Exception
            MsgBox("Verbindung Fehlgeschlagen")
            Exit Sub
        End Try

        ' The success message appears only after Open has returned. The connection is then closed
        ' immediately.
        MsgBox("Verbindung Hergestellt")
        ftp.Close()

    End Sub

    ''' <summary>
    ''' The four algorithm boxes form a group where at most one is checked. Checking one clears the
    ''' other three. Clearing them raises their own CheckedChanged, but with Checked now False those
    ''' handlers do nothing, so there is no loop. Unchecking the current box leaves none checked.
    ''' </summary>
    Private Sub Rc2Check_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rc2Check.CheckedChanged
        If Rc2Check.Checked Then
            TripleDesCheck.Checked = False
            DesCheck.Checked = False
            RijndaelCheck.Checked = False
        End If
    End Sub

    Private Sub TripleDesCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TripleDesCheck.CheckedChanged
        If TripleDesCheck.Checked Then
            Rc2Check.Checked = False
            DesCheck.Checked = False
            RijndaelCheck.Checked = False
        End If
    End Sub


    Private Sub DesCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesCheck.CheckedChanged
        If DesCheck.Checked Then
            Rc2Check.Checked = False
            TripleDesCheck.Checked = False
            RijndaelCheck.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Same rule as the other three algorithm handlers. Any new algorithm box needs clearing in all
    ''' four handlers plus its own handler.
    ''' </summary>
    Private Sub RijndaelCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RijndaelCheck.CheckedChanged
        If RijndaelCheck.Checked Then
            Rc2Check.Checked = False
            TripleDesCheck.Checked = False
            DesCheck.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Each CheckBoxN selects TabPageN by number, not by caption. Checking a box enables the tab
    ''' control and the Next button of the wizard (Form6). Unchecking does neither disable them nor change the
    ''' tab.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage1
            ' My.Forms.Form6 is the project's default instance. Touching it here creates Form6 if
            ' it does not exist yet, and enables the button on that shared instance.
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as CheckBox1. Checking several boxes in turn leaves the tab of the
    ''' last one checked selected.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage2
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage3
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage4
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage5
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage6
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage7
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage8
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage9
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The number-to-tab mapping continues to two digits, so TabControl1 must contain a TabPage10
    ''' for this handler to select it.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked Then
            TabControl1.Enabled = True
            TabControl1.SelectedTab = TabPage10
            My.Forms.Form6.NextButton.Enabled = True
        End If
    End Sub

End Class
