' Loads the settings form from a SQL Server Compact database when the form loads, then sets every
' caption. One connection, built around the database path in datenbankpfad, is shared by a chain
' of Try blocks. Each block runs one or more queries and copies every non-null column into a text
' box, combo box, check box or numeric control, so where a query returns several rows the last
' row's values remain. The combo box lists are filled first because later queries set their text.
' A failure in one block shows a message box and the following blocks still run. Last, a code read
' from the database picks one of two caption sets, and the connection is disposed.
Imports Starksoft.Net.Ftp
Imports System.Net.Mail
Imports AppLimit.CloudComputing.SharpBox
Imports System.Data.SqlServerCe
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Handles the form's Load event, so every value set here is in place before the form is first
    ''' shown. The locals sco, dr and sql are reused by every section. sco is replaced by a new
    ''' command for each query, except at the _textBox6 query, where only its CommandText changes.
    ''' </summary>
    Private Sub LoadFormFromDatabase(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection string is a resolved prefix, then the path held in datenbankpfad, then a
        ' resolved suffix. datenbankpfad must be set before the form loads, because this is the
        ' only place it is read during this load.
        Dim ssl As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896954311))
        ' The connection is opened outside every Try, so a failure here, such as a missing
        ' database file, leaves the handler instead of showing a message box. The first two blocks
        ' depend on this open state, since neither opens the connection itself.
        ssl.Open()
        Dim sco As SqlCeCommand
        Dim dr As SqlCeDataReader
        Dim sql As String

        Try


            ' Clearing first means both lists end up holding only what this query returns, not any
            ' entries left from the designer or an earlier fill.
            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()
            sql = StringResolver.ResolveString(-896992333)


            sco = New SqlCeCommand(sql, ssl)
            ' The statement is run twice: ExecuteNonQuery executes it and its result is dropped,
            ' then ExecuteReader executes it again to get the rows read below. This pair appears
            ' before every reader in the method except the _textBox6 query.
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            ' Each row adds the same column's value to both lists, so ComboBox1 and ComboBox2 end
            ' with identical entries in identical order. A null adds nothing to either list, and a
            ' repeated value is added once for each row that holds it.
            Do While dr.Read()

                'read data from each row...


                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928025)))) Then
                Else
                    ' CStr turns the Object from the reader into the String the list stores; the
                    ' IsDBNull test above keeps DBNull from reaching it.
                    ComboBox1.Items.Add(CStr(dr.Item(StringResolver.ResolveString(-896928025))))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928025)))) Then
                Else
                    ComboBox2.Items.Add(CStr(dr.Item(StringResolver.ResolveString(-896928025))))


                End If

            Loop

            ' This line is reached only when every row was read without error. If anything above
            ' throws, control jumps to the Catch, the message box shows, the entries added so far
            ' stay in the lists, and the next Try still runs on the same connection.
            dr.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ' Every query in this block reads its columns through the same few resolved names,
            ' while the statement changes from query to query. If a query returns several rows,
            ' each row overwrites the controls and the last row's values stay. If it returns none,
            ' the controls keep whatever text they already had.
            sql = StringResolver.ResolveString(-896955776)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    ' Text is assigned the column value as an Object and converted to String at
                    ' run time. A null column is skipped by the IsDBNull test, so the designer's
                    ' text remains.
                    TextBox19.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBox20.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928010)))) Then
                Else
                    TextBox21.Text = dr.Item(StringResolver.ResolveString(-896928010))

                End If

            Loop

            dr.Close()


            ' This statement reads the same three column names as the previous query but feeds a
            ' different set of controls: two text boxes and the text of ComboBox2.
            sql = StringResolver.ResolveString(-896954946)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    TextBox17.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBox18.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928010)))) Then
                Else
                    ' The text chosen here can match an entry only because the first block filled
                    ' ComboBox2's list beforehand. If that block is moved below this point, there
                    ' is nothing for the stored text to match.
                    ComboBox2.Text = dr.Item(StringResolver.ResolveString(-896928010))

                End If

            Loop

            dr.Close()


            ' This statement mirrors the one above with its own query; its third column sets
            ' ComboBox1's text instead of ComboBox2's.
            sql = StringResolver.ResolveString(-896955225)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    TextBox15.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBox16.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928010)))) Then
                Else
                    ' As with ComboBox2, the list was filled in the first section, so the
                    ' stored text can match an entry.
                    ComboBox1.Text = dr.Item(StringResolver.ResolveString(-896928010))

                End If

            Loop

            dr.Close()


            ' From here until the five-column query, each statement reads only the first two of
            ' the repeated column names and fills one pair of text boxes.
            sql = StringResolver.ResolveString(-896954576)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    ' Because this query reads the same column names as the others in this block,
                    ' a change to what those names resolve to affects every text box pair here at
                    ' once.
                    TextBox13.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBox14.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

            Loop

            dr.Close()


            sql = StringResolver.ResolveString(-896954492)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    TextBox11.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBox12.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

            Loop

            dr.Close()

            ' Same two-column pattern, feeding _textBox9 and _textBox10.
            sql = StringResolver.ResolveString(-896954643)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    _textBox9.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    _textBox10.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

            Loop

            dr.Close()

            ' Same two-column pattern, feeding _textBox7 and _textBox8.
            sql = StringResolver.ResolveString(-896953996)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    _textBox7.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    _textBox8.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

            Loop

            dr.Close()

            ' This query reads five columns into _textBox5 down to _textBox1. Two of those column
            ' names are shared with the queries above, and the last name, used for _textBox1, is
            ' read again by the _textBox6 query below.
            sql = StringResolver.ResolveString(-896954300)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935117)))) Then
                Else
                    _textBox5.Text = dr.Item(StringResolver.ResolveString(-896935117))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    _textBox4.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    _textBox3.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935081)))) Then
                Else
                    _textBox2.Text = dr.Item(StringResolver.ResolveString(-896935081))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935089)))) Then
                Else
                    _textBox1.Text = dr.Item(StringResolver.ResolveString(-896935089))
                End If

            Loop

            dr.Close()
            ' Closing and reopening here keeps the existing sco, whose Connection is still ssl.
            ' Only its CommandText is swapped at the next step, so no new command object is
            ' created for this query.
            ssl.Close()
            sco.CommandText = StringResolver.ResolveString(-896954092)

            ssl.Open()
            ' This statement runs only once, through ExecuteReader alone. It is the single query
            ' in the method with no ExecuteNonQuery before it.
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935089)))) Then
                Else
                    ' _textBox6 uses the same column name as _textBox1, but its value comes from
                    ' this statement's rows, so the two boxes can show different values.
                    _textBox6.Text = dr.Item(StringResolver.ResolveString(-896935089))
                End If

            Loop

            ' This block is the first to close the connection at its end. A failure before this
            ' point leaves the connection open, which the sections below handle for themselves.
            dr.Close()
            ssl.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' From this section on, each section opens the connection at its start and closes it at
        ' its end. Each one first closes the connection in case an earlier section left it open.
        Try
            ' Closing a connection that is already closed does nothing, so this Close followed by
            ' Open works whether or not the previous block finished normally.
            ssl.Close()
            ssl.Open()
            sql = StringResolver.ResolveString(-896955882)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896926694)))) Then
                Else
                    ' Value is a Decimal, so the column is converted at run time. A number outside
                    ' the control's Minimum to Maximum range makes NumericUpDown throw
                    ' ArgumentOutOfRangeException. The Catch reports it, and the control keeps its
                    ' earlier value.
                    _numericUpDown1.Value = dr.Item(StringResolver.ResolveString(-896926694))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ssl.Close()
            ssl.Open()
            sql = StringResolver.ResolveString(-896955864)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896926663)))) Then
                Else
                    ' Checked receives the raw column value, converted to Boolean at run time. A
                    ' value that cannot be converted throws InvalidCastException, which the Catch
                    ' below turns into a message box.
                    _checkBox2.Checked = dr.Item(StringResolver.ResolveString(-896926663))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try

            ssl.Close()
            ssl.Open()
            sql = StringResolver.ResolveString(-896955802)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896926605)))) Then
                Else
                    ' This block follows the same pattern as the one before it, with its own
                    ' statement and column.
                    _checkBox3.Checked = dr.Item(StringResolver.ResolveString(-896926605))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try

            ssl.Close()
            ssl.Open()
            ' One statement fills sixteen controls: fifteen set through Checked and the single
            ' _passwordTextBox. Each column is tested on its own, so a null affects only its own
            ' control. An exception partway through a row stops the loop there, and the controls
            ' after that point keep their previous values.
            sql = StringResolver.ResolveString(-896955460)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928552)))) Then
                Else
                    ' The column names in this row are read nowhere else in the method, except the
                    ' name used for _passwordTextBox.
                    _ftpCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896928552))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927975)))) Then
                Else
                    _localCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896927975))
                End If


                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928574)))) Then
                Else
                    _dropboxCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896928574))
                End If


                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928713)))) Then
                Else
                    _cloudMeCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896928713))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928681)))) Then
                Else
                    _toOnlineCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896928681))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928652)))) Then
                Else
                    _stratoCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896928652))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928645)))) Then
                Else
                    cb1und1.Checked = dr.Item(StringResolver.ResolveString(-896928645))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928502)))) Then
                Else
                    cbverschiedene1.Checked = dr.Item(StringResolver.ResolveString(-896928502))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928418)))) Then
                Else
                    cbverschiedene2.Checked = dr.Item(StringResolver.ResolveString(-896928418))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928414)))) Then
                Else
                    cbeigener.Checked = dr.Item(StringResolver.ResolveString(-896928414))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    ' This is the column name that fills the second text box of each query in the
                    ' second block, here taken from this statement's row.
                    _passwordTextBox.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927950)))) Then
                Else
                    _rijndaelCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896927950))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927964)))) Then
                Else
                    _desCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896927964))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928537)))) Then
                Else
                    _rc2CheckBox.Checked = dr.Item(StringResolver.ResolveString(-896928537))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927954)))) Then
                Else
                    _tripleDesCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896927954))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927920)))) Then
                Else
                    ' The last column of the row; a failure on any earlier column skips this
                    ' assignment.
                    _zipCheckBox.Checked = dr.Item(StringResolver.ResolveString(-896927920))
                End If

            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            ' This is the only Catch in the method that puts a resolved prefix before the
            ' exception message.
            MsgBox(StringResolver.ResolveString(-896955425) & ex.Message)
        End Try

        Try
            ssl.Close()
            ssl.Open()
            ' Ten statements follow in one Try, each reading the same column name into one of the
            ' ...version check boxes. The connection stays open across all ten and is closed once
            ' after the last. An exception in any of them skips every statement after it.
            sql = StringResolver.ResolveString(-896957963)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    ' Because the column name is the same for all ten, each check box differs only
                    ' by the statement that supplies its row.
                    cbftpversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896960974)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cbdropboxversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896958277)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cblokalversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896965000)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cbcloudmeversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            ' Same single-column read, feeding cbtonlineversion.
            sql = StringResolver.ResolveString(-896966554)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cbtonlineversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896968121)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cbstratoversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896969612)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cb1u1version.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896969855)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cbverschiedene1version.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896970334)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cbverschiedene2version.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            ' The last of the ten, feeding cbeigenerversion; the Close calls below end this group.
            sql = StringResolver.ResolveString(-896970407)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    cbeigenerversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ssl.Close()
            ssl.Open()
            ' CheckBox4 gets its own statement and its own Try, so a failure here does not affect
            ' the notification settings block that follows.
            sql = StringResolver.ResolveString(-896992298)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896992265)))) Then
                Else
                    CheckBox4.Checked = dr.Item(StringResolver.ResolveString(-896992265))
                End If

            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ssl.Close()
            ssl.Open()
            ' One statement supplies six columns: two Checked values, for cbemail and cbsms, and
            ' four strings for the email, number, user and password text boxes. Each one is copied
            ' as stored, with no conversion beyond the implicit cast to the control's property
            ' type.
            sql = StringResolver.ResolveString(-896958446)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932581)))) Then
                Else
                    cbemail.Checked = dr.Item(StringResolver.ResolveString(-896932581))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932552)))) Then
                Else
                    cbsms.Checked = dr.Item(StringResolver.ResolveString(-896932552))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932593)))) Then
                Else
                    emailTextBox.Text = dr.Item(StringResolver.ResolveString(-896932593))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932574)))) Then
                Else
                    smsNumberTextBox.Text = dr.Item(StringResolver.ResolveString(-896932574))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932526)))) Then
                Else
                    smsUserTextBox.Text = dr.Item(StringResolver.ResolveString(-896932526))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932532)))) Then
                Else
                    smsPasswordTextBox.Text = dr.Item(StringResolver.ResolveString(-896932532))
                End If

            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' code starts at 0 and stays 0 if the query returns no row, the column is null, or the
        ' block fails. Any of these sends the caption step below to its Else branch.
        Dim code As Integer = 0
        Try
            ssl.Close()
            ssl.Open()
            sql = StringResolver.ResolveString(-896988143)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896988108)))) Then
                Else
                    ' The value is converted to Integer at run time. If several rows come back,
                    ' the last non-null value wins. A value that cannot be converted throws before
                    ' assignment, so code keeps its previous value.
                    code = dr.Item(StringResolver.ResolveString(-896988108))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Only exactly 1 selects the first caption set. A stored 0, a stored 2, or no row at all
        ' selects the second. For example, code = 1 gives Me.Text the string for -896975490, while
        ' code = 0 gives it the string for -896981207.
        If code = 1 Then
            Me.Text = StringResolver.ResolveString(-896975490)
            _label1.Text = StringResolver.ResolveString(-896976226)
            _label5.Text = StringResolver.ResolveString(-896976202)
            _label4.Text = StringResolver.ResolveString(-896976218)
            ' Within a branch, all the versioning check boxes get the same resolved string. The
            ' labels that share _label5's string, and those that share _label4's,
            ' follow the same rule.
            cbftpversion.Text = StringResolver.ResolveString(-896976170)
            ' _label8 and _label23 receive the same string in this branch, and they share one
            ' string again in the Else branch.
            _label8.Text = StringResolver.ResolveString(-896976191)
            _label16.Text = StringResolver.ResolveString(-896976138)
            _label15.Text = StringResolver.ResolveString(-896976156)
            cbdropboxversion.Text = StringResolver.ResolveString(-896976170)
            ' This caption uses the same resolved string in both branches, as do _tabPage3,
            ' Label40 and Label41.
            _button2.Text = StringResolver.ResolveString(-896976150)
            _tabPage3.Text = StringResolver.ResolveString(-896975453)
            _label7.Text = StringResolver.ResolveString(-896976369)
            _label23.Text = StringResolver.ResolveString(-896976191)
            cblokalversion.Text = StringResolver.ResolveString(-896976170)
            _label26.Text = StringResolver.ResolveString(-896976202)
            _label27.Text = StringResolver.ResolveString(-896976218)
            cbcloudmeversion.Text = StringResolver.ResolveString(-896976170)
            _label28.Text = StringResolver.ResolveString(-896976202)
            _label29.Text = StringResolver.ResolveString(-896976218)
            cbtonlineversion.Text = StringResolver.ResolveString(-896976170)
            Label30.Text = StringResolver.ResolveString(-896976202)
            Label31.Text = StringResolver.ResolveString(-896976218)
            cbstratoversion.Text = StringResolver.ResolveString(-896976170)
            Label32.Text = StringResolver.ResolveString(-896976202)
            Label33.Text = StringResolver.ResolveString(-896976218)
            cb1u1version.Text = StringResolver.ResolveString(-896976170)
            ' In each branch this tab title and cbverschiedene1 use the same string. The same
            ' pairing holds for TabPage9 with cbverschiedene2, and TabPage10 with
            ' cbeigener.
            TabPage8.Text = StringResolver.ResolveString(-896974852)
            Label34.Text = StringResolver.ResolveString(-896976202)
            Label35.Text = StringResolver.ResolveString(-896976218)
            cbverschiedene1version.Text = StringResolver.ResolveString(-896976170)
            Label40.Text = StringResolver.ResolveString(-896976333)
            ' Button5 and Button6 receive the same string in this branch, and they share one again
            ' in the Else branch.
            Button5.Text = StringResolver.ResolveString(-896976352)
            Label43.Text = StringResolver.ResolveString(-896976307)
            TabPage9.Text = StringResolver.ResolveString(-896974865)
            Label36.Text = StringResolver.ResolveString(-896976202)
            Label37.Text = StringResolver.ResolveString(-896976218)
            cbverschiedene2version.Text = StringResolver.ResolveString(-896976170)
            Label41.Text = StringResolver.ResolveString(-896976333)
            Button6.Text = StringResolver.ResolveString(-896976352)
            TabPage10.Text = StringResolver.ResolveString(-896975074)
            Label38.Text = StringResolver.ResolveString(-896976202)
            Label39.Text = StringResolver.ResolveString(-896976218)
            cbeigenerversion.Text = StringResolver.ResolveString(-896976170)
            ' The captions from here to the end of the branch each use a string of their own,
            ' apart from the repeats noted above.
            _label22.Text = StringResolver.ResolveString(-896976078)
            _groupBox4.Text = StringResolver.ResolveString(-896976093)
            _label17.Text = StringResolver.ResolveString(-896976218)
            _localCheckBox.Text = StringResolver.ResolveString(-896976063)
            _label19.Text = StringResolver.ResolveString(-896976013)
            _label20.Text = StringResolver.ResolveString(-896976747)
            _groupBox1.Text = StringResolver.ResolveString(-896976742)
            _zipCheckBox.Text = StringResolver.ResolveString(-896976720)
            _button3.Text = StringResolver.ResolveString(-896976653)
            _button4.Text = StringResolver.ResolveString(-896976660)
            _groupBox3.Text = StringResolver.ResolveString(-896976886)
            _label25.Text = StringResolver.ResolveString(-896976818)
            _label24.Text = StringResolver.ResolveString(-896976796)
            _groupBox5.Text = StringResolver.ResolveString(-896977207)
            _checkBox1.Text = StringResolver.ResolveString(-896977180)
            _checkBox2.Text = StringResolver.ResolveString(-896977395)
            _checkBox3.Text = StringResolver.ResolveString(-896977364)
            CheckBox4.Text = StringResolver.ResolveString(-896977318)
            GroupBox7.Text = StringResolver.ResolveString(-896977310)
            Label48.Text = StringResolver.ResolveString(-896977017)
            Label49.Text = StringResolver.ResolveString(-896977013)
            Label47.Text = StringResolver.ResolveString(-896976968)
            _button1.Text = StringResolver.ResolveString(-896977040)
            cbverschiedene1.Text = StringResolver.ResolveString(-896974852)
            cbverschiedene2.Text = StringResolver.ResolveString(-896974865)
            cbeigener.Text = StringResolver.ResolveString(-896975074)
        Else
            ' This branch sets the same controls in the same order as the first branch, drawing
            ' each caption from the second set. When a control is added or renamed, both lists
            ' need the same change, or it will show its designer text in one of the two cases.
            Me.Text = StringResolver.ResolveString(-896981207)
            _label1.Text = StringResolver.ResolveString(-896981132)
            _label5.Text = StringResolver.ResolveString(-896981143)
            _label4.Text = StringResolver.ResolveString(-896981883)
            cbftpversion.Text = StringResolver.ResolveString(-896981835)
            _label8.Text = StringResolver.ResolveString(-896981844)
            _label16.Text = StringResolver.ResolveString(-896981796)
            _label15.Text = StringResolver.ResolveString(-896981809)
            cbdropboxversion.Text = StringResolver.ResolveString(-896981835)
            _button2.Text = StringResolver.ResolveString(-896976150)
            _tabPage3.Text = StringResolver.ResolveString(-896975453)
            _label7.Text = StringResolver.ResolveString(-896981762)
            _label23.Text = StringResolver.ResolveString(-896981844)
            cblokalversion.Text = StringResolver.ResolveString(-896981835)
            _label26.Text = StringResolver.ResolveString(-896981143)
            _label27.Text = StringResolver.ResolveString(-896981883)
            cbcloudmeversion.Text = StringResolver.ResolveString(-896981835)
            _label28.Text = StringResolver.ResolveString(-896981143)
            _label29.Text = StringResolver.ResolveString(-896981883)
            cbtonlineversion.Text = StringResolver.ResolveString(-896981835)
            Label30.Text = StringResolver.ResolveString(-896981143)
            Label31.Text = StringResolver.ResolveString(-896981883)
            cbstratoversion.Text = StringResolver.ResolveString(-896981835)
            Label32.Text = StringResolver.ResolveString(-896981143)
            Label33.Text = StringResolver.ResolveString(-896981883)
            cb1u1version.Text = StringResolver.ResolveString(-896981835)
            TabPage8.Text = StringResolver.ResolveString(-896981073)
            Label34.Text = StringResolver.ResolveString(-896981143)
            Label35.Text = StringResolver.ResolveString(-896981883)
            cbverschiedene1version.Text = StringResolver.ResolveString(-896981835)
            Label40.Text = StringResolver.ResolveString(-896976333)
            Button5.Text = StringResolver.ResolveString(-896981790)
            ' Label43 changes with the branch, unlike Label40 and Label41 just above and below it.
            Label43.Text = StringResolver.ResolveString(-896982001)
            TabPage9.Text = StringResolver.ResolveString(-896981051)
            Label36.Text = StringResolver.ResolveString(-896981143)
            Label37.Text = StringResolver.ResolveString(-896981883)
            cbverschiedene2version.Text = StringResolver.ResolveString(-896981835)
            Label41.Text = StringResolver.ResolveString(-896976333)
            Button6.Text = StringResolver.ResolveString(-896981790)
            TabPage10.Text = StringResolver.ResolveString(-896949628)
            Label38.Text = StringResolver.ResolveString(-896981143)
            Label39.Text = StringResolver.ResolveString(-896981883)
            cbeigenerversion.Text = StringResolver.ResolveString(-896981835)
            _label22.Text = StringResolver.ResolveString(-896981757)
            _groupBox4.Text = StringResolver.ResolveString(-896981709)
            _label17.Text = StringResolver.ResolveString(-896981883)
            _localCheckBox.Text = StringResolver.ResolveString(-896981672)
            _label19.Text = StringResolver.ResolveString(-896981643)
            _label20.Text = StringResolver.ResolveString(-896981662)
            _groupBox1.Text = StringResolver.ResolveString(-896982372)
            _zipCheckBox.Text = StringResolver.ResolveString(-896982348)
            _button3.Text = StringResolver.ResolveString(-896982286)
            _button4.Text = StringResolver.ResolveString(-896982511)
            _groupBox3.Text = StringResolver.ResolveString(-896982496)
            _label25.Text = StringResolver.ResolveString(-896982430)
            _label24.Text = StringResolver.ResolveString(-896982120)
            _groupBox5.Text = StringResolver.ResolveString(-896983025)
            _checkBox1.Text = StringResolver.ResolveString(-896982982)
            _checkBox2.Text = StringResolver.ResolveString(-896982976)
            _checkBox3.Text = StringResolver.ResolveString(-896982935)
            CheckBox4.Text = StringResolver.ResolveString(-896982655)
            GroupBox7.Text = StringResolver.ResolveString(-896982573)
            Label48.Text = StringResolver.ResolveString(-896982541)
            Label49.Text = StringResolver.ResolveString(-896982557)
            Label47.Text = StringResolver.ResolveString(-896982768)
            _button1.Text = StringResolver.ResolveString(-896983351)
            cbverschiedene1.Text = StringResolver.ResolveString(-896981073)
            cbverschiedene2.Text = StringResolver.ResolveString(-896981051)
            ' The last caption in this branch; like TabPage10, cbeigener gets the string for
            ' -896949628.
            cbeigener.Text = StringResolver.ResolveString(-896949628)
        End If
        ' The connection is disposed once the caption step is done. Every database section above
        ' closes it at its own end, and nothing after this point uses it.
        ssl.Dispose()

    End Sub

End Class
