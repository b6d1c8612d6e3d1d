Imports Starksoft.Net.Ftp
Imports System.Net.Mail
Imports AppLimit.CloudComputing.SharpBox
Imports System.Data.SqlServerCe
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Load handler that copies stored settings into the controls and then sets every caption. Each
    ''' Try block is its own section: an exception ends only that section, shows its message, and
    ''' lets later sections run. Controls whose column is NULL keep the value they had before Load,
    ''' as do controls whose query returns no rows. When a query returns several rows, each row
    ''' overwrites the same controls, so the last non-null value is the one that shows.
    ''' </summary>
    Private Sub LoadFormFromDatabase(ByVal e As System.Object, ByVal [as] As System.EventArgs) Handles MyBase.Load
        ' The connection is opened outside any Try, so if it cannot be opened, Load ends before
        ' any section below runs. Every section reuses this one connection object.
        Dim ssl As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896954311))
        ssl.Open()
        Dim sco As SqlCeCommand
        Dim dr As SqlCeDataReader
        Dim sql As String

        Try


            ' Both lists are cleared before they are filled, so loading the form again does not
            ' add a second copy of the entries.
            GetComboBox1.Items.Clear()
            GetComboBox2.Items.Clear()
            sql = StringResolver.ResolveString(-896992333)


            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...


                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928025)))) Then
                Else
                    ' One column feeds both lists, and a NULL adds no entry to either, so the two
                    ' combo boxes end up with the same items.
                    GetComboBox1.Items.Add(CStr(dr.Item(StringResolver.ResolveString(-896928025))))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928025)))) Then
                Else
                    GetComboBox2.Items.Add(CStr(dr.Item(StringResolver.ResolveString(-896928025))))


                End If

            Loop

            dr.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' This section uses the connection the first section left open and closes it only after
        ' its last query. An exception at any query skips every later query in this section.
        Try
            sql = StringResolver.ResolveString(-896955776)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    ' The reader returns an Object, which Visual Basic's implicit conversion turns
                    ' into a String for Text.
                    GetTextBox19.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    GetTextBox20.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928010)))) Then
                Else
                    GetTextBox21.Text = dr.Item(StringResolver.ResolveString(-896928010))

                End If

            Loop

            dr.Close()


            ' Reads the same two columns as the query before into a different pair of boxes, plus
            ' a third column that sets the combo box text.
            sql = StringResolver.ResolveString(-896954946)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    GetTextBox17.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    GetTextBox18.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928010)))) Then
                Else
                    ' The first section filled this list before this line runs, so the stored text
                    ' can match one of its entries. If the first section failed, the list is empty
                    ' here.
                    GetComboBox2.Text = dr.Item(StringResolver.ResolveString(-896928010))

                End If

            Loop

            dr.Close()


            sql = StringResolver.ResolveString(-896955225)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    GetTextBox15.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    GetTextBox16.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928010)))) Then
                Else
                    ' As with GetComboBox2, the list was filled in the first section, so the
                    ' stored text can match an entry.
                    GetComboBox1.Text = dr.Item(StringResolver.ResolveString(-896928010))

                End If

            Loop

            dr.Close()


            ' From here on, each query reads only the two shared columns, each into its own pair
            ' of text boxes.
            sql = StringResolver.ResolveString(-896954576)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    GetTextBox13.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    GetTextBox14.Text = dr.Item(StringResolver.ResolveString(-896927987))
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
                    GetTextBox11.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    GetTextBox12.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

            Loop

            dr.Close()

            sql = StringResolver.ResolveString(-896954643)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    TextBoxControl10.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBoxControl02.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

            Loop

            dr.Close()

            sql = StringResolver.ResolveString(-896953996)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    TextBoxControl08.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBoxControl09.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

            Loop

            dr.Close()

            sql = StringResolver.ResolveString(-896954300)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            ' This query reads five columns. Two of them are the same columns the queries above
            ' read.
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935117)))) Then
                Else
                    TextBoxControl05.Text = dr.Item(StringResolver.ResolveString(-896935117))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935130)))) Then
                Else
                    TextBoxControl04.Text = dr.Item(StringResolver.ResolveString(-896935130))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBoxControl03.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935081)))) Then
                Else
                    TextBoxControl11.Text = dr.Item(StringResolver.ResolveString(-896935081))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935089)))) Then
                Else
                    TextBoxControl01.Text = dr.Item(StringResolver.ResolveString(-896935089))
                End If

            Loop

            dr.Close()
            ' The connection is closed and reopened around the next query. The command keeps its
            ' connection, so only its text is replaced.
            ssl.Close()
            sco.CommandText = StringResolver.ResolveString(-896954092)

            ssl.Open()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896935089)))) Then
                Else
                    TextBoxControl06.Text = dr.Item(StringResolver.ResolveString(-896935089))
                End If

            Loop

            dr.Close()
            ssl.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' From this section on, each section opens the connection at its start and closes it at
        ' its end. Each one therefore expects the connection to be closed when it begins.
        Try
            ssl.Open()
            sql = StringResolver.ResolveString(-896955882)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896926694)))) Then
                Else
                    ' The value goes through implicit conversion. A number the control does not
                    ' accept raises an exception, which ends this section with a message box and
                    ' leaves the control unchanged.
                    NumericInputControl01.Value = dr.Item(StringResolver.ResolveString(-896926694))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ssl.Open()
            sql = StringResolver.ResolveString(-896955864)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896926663)))) Then
                Else
                    ' Checked gets the column value through Visual Basic's conversion to Boolean.
                    ' A bit column maps directly; for a numeric column, zero gives False and any
                    ' other number gives True.
                    CheckBoxControl10.Checked = dr.Item(StringResolver.ResolveString(-896926663))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try

            ssl.Open()
            sql = StringResolver.ResolveString(-896955802)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896926605)))) Then
                Else
                    CheckBoxControl11.Checked = dr.Item(StringResolver.ResolveString(-896926605))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' One query sets fifteen check boxes and one text box. If a column fails, the controls
        ' assigned after it keep their earlier values.
        Try

            ssl.Open()
            sql = StringResolver.ResolveString(-896955460)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928552)))) Then
                Else
                    CheckBoxControl03.Checked = dr.Item(StringResolver.ResolveString(-896928552))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927975)))) Then
                Else
                    CheckBoxControl02.Checked = dr.Item(StringResolver.ResolveString(-896927975))
                End If


                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928574)))) Then
                Else
                    CheckBoxControl01.Checked = dr.Item(StringResolver.ResolveString(-896928574))
                End If


                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928713)))) Then
                Else
                    CheckBoxControl12.Checked = dr.Item(StringResolver.ResolveString(-896928713))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928681)))) Then
                Else
                    CheckBoxControl13.Checked = dr.Item(StringResolver.ResolveString(-896928681))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928652)))) Then
                Else
                    CheckBoxControl14.Checked = dr.Item(StringResolver.ResolveString(-896928652))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928645)))) Then
                Else
                    GetCb1und1.Checked = dr.Item(StringResolver.ResolveString(-896928645))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928502)))) Then
                Else
                    GetCbverschiedene1.Checked = dr.Item(StringResolver.ResolveString(-896928502))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928418)))) Then
                Else
                    GetCbverschiedene2.Checked = dr.Item(StringResolver.ResolveString(-896928418))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928414)))) Then
                Else
                    GetCbeigener.Checked = dr.Item(StringResolver.ResolveString(-896928414))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927987)))) Then
                Else
                    TextBoxControl07.Text = dr.Item(StringResolver.ResolveString(-896927987))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927950)))) Then
                Else
                    CheckBoxControl04.Checked = dr.Item(StringResolver.ResolveString(-896927950))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927964)))) Then
                Else
                    CheckBoxControl05.Checked = dr.Item(StringResolver.ResolveString(-896927964))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896928537)))) Then
                Else
                    CheckBoxControl07.Checked = dr.Item(StringResolver.ResolveString(-896928537))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927954)))) Then
                Else
                    CheckBoxControl06.Checked = dr.Item(StringResolver.ResolveString(-896927954))
                End If

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896927920)))) Then
                Else
                    CheckBoxControl08.Checked = dr.Item(StringResolver.ResolveString(-896927920))
                End If

            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            ' Only this section puts a resolved prefix in front of the exception text.
            MsgBox(StringResolver.ResolveString(-896955425) & ex.Message)
        End Try

        ' Each query here reads the same column into a different check box, so no query depends on
        ' another. A failure in one query skips every query after it in this section.
        Try
            ssl.Open()
            sql = StringResolver.ResolveString(-896957963)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbftpversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896960974)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbdropboxversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896958277)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCblokalversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896965000)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbcloudmeversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896966554)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbtonlineversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896968121)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbstratoversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896969612)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCb1u1version.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896969855)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbverschiedene1version.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896970334)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbverschiedene2version.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            sql = StringResolver.ResolveString(-896970407)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896925837)))) Then
                Else
                    GetCbeigenerversion.Checked = dr.Item(StringResolver.ResolveString(-896925837))
                End If
            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ssl.Open()
            sql = StringResolver.ResolveString(-896992298)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896992265)))) Then
                Else
                    GetCheckBox4.Checked = dr.Item(StringResolver.ResolveString(-896992265))
                End If

            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            ssl.Open()
            sql = StringResolver.ResolveString(-896958446)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932581)))) Then
                Else
                    ' Both notification switches and their four text fields come from one row. A
                    ' failure partway through leaves the later fields as they were.
                    GetCbemail.Checked = dr.Item(StringResolver.ResolveString(-896932581))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932552)))) Then
                Else
                    GetCbsms.Checked = dr.Item(StringResolver.ResolveString(-896932552))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932593)))) Then
                Else
                    GetTbemail.Text = dr.Item(StringResolver.ResolveString(-896932593))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932574)))) Then
                Else
                    GetTextBox22.Text = dr.Item(StringResolver.ResolveString(-896932574))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932526)))) Then
                Else
                    GetTbsmsbenutzer.Text = dr.Item(StringResolver.ResolveString(-896932526))
                End If
                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896932532)))) Then
                Else
                    GetTbsmspasswort.Text = dr.Item(StringResolver.ResolveString(-896932532))
                End If

            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Starts at 0, so the captions come from the Else branch when the query fails, returns no
        ' rows or returns NULL.
        Dim code As Integer = 0
        Try
            ssl.Open()
            sql = StringResolver.ResolveString(-896988143)
            sco = New SqlCeCommand(sql, ssl)
            sco.ExecuteNonQuery()
            dr = sco.ExecuteReader()
            Do While dr.Read()

                'read data from each row...

                If (IsDBNull(dr.Item(StringResolver.ResolveString(-896988108)))) Then
                Else
                    ' If the value cannot be converted to Integer, this line throws. code then
                    ' keeps its earlier value, which is 0 unless an earlier row set it.
                    code = dr.Item(StringResolver.ResolveString(-896988108))
                End If


            Loop

            dr.Close()
            ssl.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Only the exact value 1 selects this caption set. Every other value, including 0 and
        ' negative numbers, selects the Else branch. Both branches assign the same controls; a
        ' control left out of one branch keeps its caption from before Load in that language.
        If code = 1 Then
            Me.Text = StringResolver.ResolveString(-896975490)
            LabelControl01.Text = StringResolver.ResolveString(-896976226)
            LabelControl05.Text = StringResolver.ResolveString(-896976202)
            LabelControl06.Text = StringResolver.ResolveString(-896976218)
            ' Within a branch, all the versioning check boxes get the same resolved string. The
            ' labels that share LabelControl05's string, and those that share LabelControl06's,
            ' follow the same rule.
            GetCbftpversion.Text = StringResolver.ResolveString(-896976170)
            LabelControl08.Text = StringResolver.ResolveString(-896976191)
            LabelControl16.Text = StringResolver.ResolveString(-896976138)
            LabelControl15.Text = StringResolver.ResolveString(-896976156)
            GetCbdropboxversion.Text = StringResolver.ResolveString(-896976170)
            ' This caption uses the same resolved string in both branches, as do TabPageControl03,
            ' GetLabel40 and GetLabel41.
            ButtonControl02.Text = StringResolver.ResolveString(-896976150)
            TabPageControl03.Text = StringResolver.ResolveString(-896975453)
            LabelControl07.Text = StringResolver.ResolveString(-896976369)
            LabelControl09.Text = StringResolver.ResolveString(-896976191)
            GetCblokalversion.Text = StringResolver.ResolveString(-896976170)
            LabelControl28.Text = StringResolver.ResolveString(-896976202)
            LabelControl29.Text = StringResolver.ResolveString(-896976218)
            GetCbcloudmeversion.Text = StringResolver.ResolveString(-896976170)
            LabelControl30.Text = StringResolver.ResolveString(-896976202)
            LabelControl31.Text = StringResolver.ResolveString(-896976218)
            GetCbtonlineversion.Text = StringResolver.ResolveString(-896976170)
            GetLabel30.Text = StringResolver.ResolveString(-896976202)
            GetLabel31.Text = StringResolver.ResolveString(-896976218)
            GetCbstratoversion.Text = StringResolver.ResolveString(-896976170)
            GetLabel32.Text = StringResolver.ResolveString(-896976202)
            GetLabel33.Text = StringResolver.ResolveString(-896976218)
            GetCb1u1version.Text = StringResolver.ResolveString(-896976170)
            ' In each branch this tab title and GetCbverschiedene1 use the same string. The same
            ' pairing holds for GetTabPage9 with GetCbverschiedene2, and GetTabPage10 with
            ' GetCbeigener.
            GetTabPage8.Text = StringResolver.ResolveString(-896974852)
            GetLabel34.Text = StringResolver.ResolveString(-896976202)
            GetLabel35.Text = StringResolver.ResolveString(-896976218)
            GetCbverschiedene1version.Text = StringResolver.ResolveString(-896976170)
            GetLabel40.Text = StringResolver.ResolveString(-896976333)
            GetButton5.Text = StringResolver.ResolveString(-896976352)
            GetLabel43.Text = StringResolver.ResolveString(-896976307)
            GetTabPage9.Text = StringResolver.ResolveString(-896974865)
            GetLabel36.Text = StringResolver.ResolveString(-896976202)
            GetLabel37.Text = StringResolver.ResolveString(-896976218)
            GetCbverschiedene2version.Text = StringResolver.ResolveString(-896976170)
            GetLabel41.Text = StringResolver.ResolveString(-896976333)
            GetButton6.Text = StringResolver.ResolveString(-896976352)
            GetTabPage10.Text = StringResolver.ResolveString(-896975074)
            GetLabel38.Text = StringResolver.ResolveString(-896976202)
            GetLabel39.Text = StringResolver.ResolveString(-896976218)
            GetCbeigenerversion.Text = StringResolver.ResolveString(-896976170)
            LabelControl24.Text = StringResolver.ResolveString(-896976078)
            GroupBoxControl01.Text = StringResolver.ResolveString(-896976093)
            LabelControl17.Text = StringResolver.ResolveString(-896976218)
            CheckBoxControl02.Text = StringResolver.ResolveString(-896976063)
            LabelControl19.Text = StringResolver.ResolveString(-896976013)
            LabelControl20.Text = StringResolver.ResolveString(-896976747)
            GroupBoxControl02.Text = StringResolver.ResolveString(-896976742)
            CheckBoxControl08.Text = StringResolver.ResolveString(-896976720)
            ButtonControl03.Text = StringResolver.ResolveString(-896976653)
            ButtonControl04.Text = StringResolver.ResolveString(-896976660)
            GroupBoxControl04.Text = StringResolver.ResolveString(-896976886)
            LabelControl25.Text = StringResolver.ResolveString(-896976818)
            LabelControl26.Text = StringResolver.ResolveString(-896976796)
            GroupBoxControl05.Text = StringResolver.ResolveString(-896977207)
            CheckBoxControl09.Text = StringResolver.ResolveString(-896977180)
            CheckBoxControl10.Text = StringResolver.ResolveString(-896977395)
            CheckBoxControl11.Text = StringResolver.ResolveString(-896977364)
            GetCheckBox4.Text = StringResolver.ResolveString(-896977318)
            GetGroupBox7.Text = StringResolver.ResolveString(-896977310)
            GetLabel48.Text = StringResolver.ResolveString(-896977017)
            GetLabel49.Text = StringResolver.ResolveString(-896977013)
            GetLabel50.Text = StringResolver.ResolveString(-896976968)
            ButtonControl01.Text = StringResolver.ResolveString(-896977040)
            ' These three check boxes reuse the tab strings, so changing a tab string also changes
            ' the matching check box caption.
            GetCbverschiedene1.Text = StringResolver.ResolveString(-896974852)
            GetCbverschiedene2.Text = StringResolver.ResolveString(-896974865)
            GetCbeigener.Text = StringResolver.ResolveString(-896975074)
        Else
            ' This set applies for any code other than 1. Keep its assignment list parallel to the
            ' one above so that every control gets a caption in both languages.
            Me.Text = StringResolver.ResolveString(-896981207)
            LabelControl01.Text = StringResolver.ResolveString(-896981132)
            LabelControl05.Text = StringResolver.ResolveString(-896981143)
            LabelControl06.Text = StringResolver.ResolveString(-896981883)
            GetCbftpversion.Text = StringResolver.ResolveString(-896981835)
            LabelControl08.Text = StringResolver.ResolveString(-896981844)
            LabelControl16.Text = StringResolver.ResolveString(-896981796)
            LabelControl15.Text = StringResolver.ResolveString(-896981809)
            GetCbdropboxversion.Text = StringResolver.ResolveString(-896981835)
            ButtonControl02.Text = StringResolver.ResolveString(-896976150)
            TabPageControl03.Text = StringResolver.ResolveString(-896975453)
            LabelControl07.Text = StringResolver.ResolveString(-896981762)
            LabelControl09.Text = StringResolver.ResolveString(-896981844)
            GetCblokalversion.Text = StringResolver.ResolveString(-896981835)
            LabelControl28.Text = StringResolver.ResolveString(-896981143)
            LabelControl29.Text = StringResolver.ResolveString(-896981883)
            GetCbcloudmeversion.Text = StringResolver.ResolveString(-896981835)
            LabelControl30.Text = StringResolver.ResolveString(-896981143)
            LabelControl31.Text = StringResolver.ResolveString(-896981883)
            GetCbtonlineversion.Text = StringResolver.ResolveString(-896981835)
            GetLabel30.Text = StringResolver.ResolveString(-896981143)
            GetLabel31.Text = StringResolver.ResolveString(-896981883)
            GetCbstratoversion.Text = StringResolver.ResolveString(-896981835)
            GetLabel32.Text = StringResolver.ResolveString(-896981143)
            GetLabel33.Text = StringResolver.ResolveString(-896981883)
            GetCb1u1version.Text = StringResolver.ResolveString(-896981835)
            GetTabPage8.Text = StringResolver.ResolveString(-896981073)
            GetLabel34.Text = StringResolver.ResolveString(-896981143)
            GetLabel35.Text = StringResolver.ResolveString(-896981883)
            GetCbverschiedene1version.Text = StringResolver.ResolveString(-896981835)
            GetLabel40.Text = StringResolver.ResolveString(-896976333)
            GetButton5.Text = StringResolver.ResolveString(-896981790)
            GetLabel43.Text = StringResolver.ResolveString(-896982001)
            GetTabPage9.Text = StringResolver.ResolveString(-896981051)
            GetLabel36.Text = StringResolver.ResolveString(-896981143)
            GetLabel37.Text = StringResolver.ResolveString(-896981883)
            GetCbverschiedene2version.Text = StringResolver.ResolveString(-896981835)
            GetLabel41.Text = StringResolver.ResolveString(-896976333)
            GetButton6.Text = StringResolver.ResolveString(-896981790)
            GetTabPage10.Text = StringResolver.ResolveString(-896949628)
            GetLabel38.Text = StringResolver.ResolveString(-896981143)
            GetLabel39.Text = StringResolver.ResolveString(-896981883)
            GetCbeigenerversion.Text = StringResolver.ResolveString(-896981835)
            LabelControl24.Text = StringResolver.ResolveString(-896981757)
            GroupBoxControl01.Text = StringResolver.ResolveString(-896981709)
            LabelControl17.Text = StringResolver.ResolveString(-896981883)
            CheckBoxControl02.Text = StringResolver.ResolveString(-896981672)
            LabelControl19.Text = StringResolver.ResolveString(-896981643)
            LabelControl20.Text = StringResolver.ResolveString(-896981662)
            GroupBoxControl02.Text = StringResolver.ResolveString(-896982372)
            CheckBoxControl08.Text = StringResolver.ResolveString(-896982348)
            ButtonControl03.Text = StringResolver.ResolveString(-896982286)
            ButtonControl04.Text = StringResolver.ResolveString(-896982511)
            GroupBoxControl04.Text = StringResolver.ResolveString(-896982496)
            LabelControl25.Text = StringResolver.ResolveString(-896982430)
            LabelControl26.Text = StringResolver.ResolveString(-896982120)
            GroupBoxControl05.Text = StringResolver.ResolveString(-896983025)
            CheckBoxControl09.Text = StringResolver.ResolveString(-896982982)
            CheckBoxControl10.Text = StringResolver.ResolveString(-896982976)
            CheckBoxControl11.Text = StringResolver.ResolveString(-896982935)
            GetCheckBox4.Text = StringResolver.ResolveString(-896982655)
            GetGroupBox7.Text = StringResolver.ResolveString(-896982573)
            GetLabel48.Text = StringResolver.ResolveString(-896982541)
            GetLabel49.Text = StringResolver.ResolveString(-896982557)
            GetLabel50.Text = StringResolver.ResolveString(-896982768)
            ButtonControl01.Text = StringResolver.ResolveString(-896983351)
            GetCbverschiedene1.Text = StringResolver.ResolveString(-896981073)
            GetCbverschiedene2.Text = StringResolver.ResolveString(-896981051)
            GetCbeigener.Text = StringResolver.ResolveString(-896949628)
        End If

    End Sub

End Class
