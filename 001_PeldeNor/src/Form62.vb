' The settings window of the database-server jobs (Form1.ImmediateStart): one tab per job kind, with the fields
' that Form1.ImmediateStart focuses when a job's setting is missing.
Public Class Form62
    Inherits Form

    ''' <summary>
    ''' Docked to fill, the tab control takes the whole client area that the constructor sets at its
    ''' end.
    ''' </summary>
    Friend TabControl4 As New TabControl With {.Dock = DockStyle.Fill}
    Friend tb_backuppfad As New TextBox, tb_backuppfad_automatischpc As New TextBox, tb_backuppfad_emaildump As New TextBox, tb_backuppfad_gar As New TextBox, tb_backuppfad_gitdump As New TextBox, tb_backuppfad_sqlserver As New TextBox, tb_backuppfad_svn As New TextBox, tb_backuppfad_svndump As New TextBox, tb_logfilepfad As New TextBox, tb_projektname As New TextBox, tb_projektname_emaildump As New TextBox, tb_projektname_ftp As New TextBox, tb_projektname_gar As New TextBox, tb_projektname_gitdump As New TextBox, tb_projektname_sqlserver As New TextBox, tb_projektname_svn As New TextBox, tb_projektname_svndump As New TextBox, tb_remoterepositorypfad_gitdump As New TextBox, tb_serverpfad_emaildump As New TextBox

    Public Sub New()
        ' Ten pages, with indices 0 to 9, are each added empty.
        For seite As Integer = 0 To 9
            TabControl4.TabPages.Add(New TabPage())
        Next
        ' The order of this array sets each field's place from top to bottom.
        Dim felder As Control() = {tb_backuppfad, tb_backuppfad_automatischpc, tb_backuppfad_emaildump, tb_backuppfad_gar, tb_backuppfad_gitdump, tb_backuppfad_sqlserver, tb_backuppfad_svn, tb_backuppfad_svndump, tb_logfilepfad, tb_projektname, tb_projektname_emaildump, tb_projektname_ftp, tb_projektname_gar, tb_projektname_gitdump, tb_projektname_sqlserver, tb_projektname_svn, tb_projektname_svndump, tb_remoterepositorypfad_gitdump, tb_serverpfad_emaildump}
        For i As Integer = 0 To felder.Length - 1
            ' Each field sits 26 pixels below the one before it: the nineteenth, at index 18,
            ' lands at y = 10 + 18 * 26 = 478, inside the 600-pixel height.
            felder(i).Location = New Point(10, 10 + i * 26)
        Next
        ' Every field goes onto the first page, so the other nine pages hold no controls.
        TabControl4.TabPages(0).Controls.AddRange(felder)
        Controls.Add(TabControl4)
        ClientSize = New Size(400, 600)
    End Sub
End Class
