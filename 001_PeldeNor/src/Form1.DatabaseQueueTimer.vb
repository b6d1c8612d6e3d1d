Imports System.Data.SqlServerCe

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs on each _dbBackupTimer tick. It reads rows through con_source and, for each row that is
    ''' not a repeat of the row before it, runs up to three statements on con, chosen by the
    ''' checkboxes cb_Größe, cb_Datum and cb_datum_VS. One last statement runs after all rows are
    ''' read.
    ''' </summary>
    Private Sub BackupDatabase(ByVal sender As Object, ByVal e As System.EventArgs) Handles _dbBackupTimer.Tick
        Dim con_source As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        con_source.Open()
        Dim cmd_source As SqlCeCommand
        Dim cmd2 As SqlCeCommand
        Dim reader As SqlCeDataReader
        ' This second connection uses the same connection string and carries the per-row
        ' statements while the reader holds con_source.
        Dim con As New SqlCeConnection(StringResolver.ResolveString(-896954356) & datenbankpfad & StringResolver.ResolveString(-896956456))
        ' This value is not reset per row, so a NULL size keeps the previous row's value.
        Dim temp_größe As Int64 = 0
        Dim temp_dateiname As String
        Dim temp_ordner As String = String.Empty
        Dim temp_datum As String
        temp_dateiname = String.Empty
        temp_datum = String.Empty
        Dim letzte_zeile_ordner As String = String.Empty
        Dim letzte_zeile_name As String = String.Empty

        Dim letzte_zeile_datum As String = String.Empty

        Dim filt As Integer = 0
        Dim letzte_zeile_updatedate As String = String.Empty
        Dim letzte_zeile_ordner_name As String = String.Empty
        Dim letzte_zeile_dateiname_name As String = String.Empty

        Try
            Dim sql As String = StringResolver.ResolveString(-896960414)
            cmd_source = New SqlCeCommand(sql, con_source)
            cmd_source.ExecuteNonQuery()

            reader = cmd_source.ExecuteReader()
            While (reader.Read())
                ' These are cleared for each row so that a NULL column gives an empty string
                ' instead of the previous row's value.
                temp_ordner = String.Empty
                temp_dateiname = String.Empty
                temp_datum = String.Empty
                If IsDBNull(reader(StringResolver.ResolveString(-896926666))) = False Then
                    temp_größe = CType(reader(StringResolver.ResolveString(-896926666)), Int64)
                End If
                If IsDBNull(reader(StringResolver.ResolveString(-896933047))) = False Then
                    temp_ordner = CType(reader(StringResolver.ResolveString(-896933047)), String)
                End If
                If IsDBNull(reader(StringResolver.ResolveString(-896932993))) = False Then
                    temp_dateiname = CType(reader(StringResolver.ResolveString(-896932993)), String)

                End If
                If IsDBNull(reader(StringResolver.ResolveString(-896933011))) = False Then
                    temp_datum = CType(reader(StringResolver.ResolveString(-896933011)), String)
                End If
                ' Only the row just before is compared, on folder and file name, so repeats are
                ' skipped only when they are adjacent. For example, rows (A,x),(A,x),(B,x),(A,x)
                ' skip just the second row.
                If temp_ordner = letzte_zeile_ordner And temp_dateiname = letzte_zeile_name Then
                    'nichts tun, da doppelt
                Else
                    Try
                        ' con is opened here and closed in the Finally for each processed row, so
                        ' a failed statement does not leave it open for the next row.
                        con.Open()
                        If cb_Größe.Checked = True Then

                            ' A row whose folder equals this resolved string gets none of the
                            ' three statements.
                            If temp_ordner <> StringResolver.ResolveString(-896960390) Then
                                ' Single quotes are doubled so each value stays inside a quoted
                                ' SQL literal; O'Neil becomes O''Neil. The three statements differ
                                ' only in their first fragment.
                                Dim sql2 As String = StringResolver.ResolveString(-896960122) & temp_ordner.Replace("'", "''") & StringResolver.ResolveString(-896959276) & temp_dateiname.Replace("'", "''") & StringResolver.ResolveString(-896956809) & temp_datum.Replace("'", "''") & StringResolver.ResolveString(-896956805)
                                cmd2 = New SqlCeCommand(sql2, con)
                                cmd2.ExecuteNonQuery()
                            End If
                        End If

                        If cb_Datum.Checked = True Then

                            If temp_ordner <> StringResolver.ResolveString(-896960390) Then
                                Dim sql2 As String = StringResolver.ResolveString(-896960062) & temp_ordner.Replace("'", "''") & StringResolver.ResolveString(-896959276) & temp_dateiname.Replace("'", "''") & StringResolver.ResolveString(-896956809) & temp_datum.Replace("'", "''") & StringResolver.ResolveString(-896956805)
                                cmd2 = New SqlCeCommand(sql2, con)
                                cmd2.ExecuteNonQuery()
                            End If
                        End If

                        If cb_datum_VS.Checked = True Then
                            If temp_ordner <> StringResolver.ResolveString(-896960390) Then
                                Dim sql2 As String = StringResolver.ResolveString(-896960248) & temp_ordner.Replace("'", "''") & StringResolver.ResolveString(-896959276) & temp_dateiname.Replace("'", "''") & StringResolver.ResolveString(-896956809) & temp_datum.Replace("'", "''") & StringResolver.ResolveString(-896956805)
                                cmd2 = New SqlCeCommand(sql2, con)
                                cmd2.ExecuteNonQuery()
                            End If
                        End If
                    Catch ex As Exception
                        ' A failure is shown and the loop goes on with the next row.
                        MsgBox(ex.Message)
                    Finally
                        con.Close()
                    End Try


                End If
                ' These update even for skipped rows, so a run of three equal rows skips both the
                ' second and the third.
                letzte_zeile_ordner = temp_ordner
                letzte_zeile_name = temp_dateiname
                letzte_zeile_datum = temp_datum
            End While
            con_source.Close()
            reader.Close()

            Try
                con.Open()
                ' Runs once after the loop. Its error goes to MSG through Invoke rather than
                ' MsgBox.
                sql = StringResolver.ResolveString(-896960144)
                cmd2 = New SqlCeCommand(sql, con)
                cmd2.ExecuteNonQuery()

            Catch ex As Exception
                Me.Invoke(New UiCallback(AddressOf MSG), ex.Message)
            End Try
            con.Close()
        Catch ex As Exception
            Me.Invoke(New UiCallback(AddressOf MSG), ex.Message)
        Finally
            ' Closes the reader and both connections again on every path. The check covers a
            ' failure before reader was assigned.
            If reader IsNot Nothing Then reader.Close()
            con.Close()
            con_source.Close()
        End Try


    End Sub

End Class
