' Links the application to a Dropbox account through the SharpBox library and stores the resulting
' access token on disk. On load, an integer setting read from a local SQL Server Compact database
' picks one of two sets of label and button texts. Button1 runs the request-token flow and opens
' the authorization URL in the browser. It then keeps pumping UI events until Button2 sets
' CheckBox1. After that it exchanges the token, writes it to a file beside the executable and
' closes the form.
Imports System.IO
Imports System.Data.SqlServerCe
Imports AppLimit.CloudComputing.SharpBox
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox
Imports System.Diagnostics
Public Class Form3
    
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Const _CONSUMER_KEY As String = "YOUR_DROPBOX_CONSUMER_KEY"
        Const _CONSUMER_SECRET As String = "YOUR_DROPBOX_CONSUMER_SECRET"
        Application.DoEvents()
        Dim config = TryCast(CloudStorage.GetCloudConfigurationEasy(nSupportedCloudConfigurations.DropBox), DropBoxConfiguration)

        ' The callback is set on the configuration before the request token is requested, so that
        ' token is issued for this callback.
        config.AuthorizationCallBack = New Uri("http://localhost")

        Dim rt = DropBoxStorageProviderTools.GetDropBoxRequestToken(config, _CONSUMER_KEY, _CONSUMER_SECRET)

        Dim auth = DropBoxStorageProviderTools.GetDropBoxAuthorizationUrl(config, rt)
        Application.DoEvents()
        Dim p As Process = Process.Start(auth)
        Application.DoEvents()
        Button2.Enabled = True
        ' The click handler stays inside this loop while still processing UI events. This lets the
        ' user press Button2, enabled just above, which sets CheckBox1 and ends the wait.
        While CheckBox1.Checked = False
            Application.DoEvents()
        End While

        Threading.Thread.Sleep(1000)
        Application.DoEvents()

        Try
            ' The exchange succeeds only after the user has approved the request token in the
            ' browser. Any failure here, or while writing the file, shows ml4 instead of ml3.
            Dim accessToken = DropBoxStorageProviderTools.ExchangeDropBoxRequestTokenIntoAccessToken(config, _CONSUMER_KEY, _CONSUMER_SECRET, rt)
            Dim service = New CloudStorage()
            service.Open(config, accessToken)
            Dim PfadAktuell As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            ' Appends file1 only when the assembly folder does not already end with it, so both
            ' cases give the same base path.
            If Not PfadAktuell.EndsWith(My.Resources.file1) Then
                PfadAktuell = PfadAktuell + My.Resources.file1
            End If
            Dim serializedToken = service.SerializeSecurityToken(accessToken)
            If Not Directory.Exists(PfadAktuell + My.Resources.patha) Then
                Directory.CreateDirectory(PfadAktuell + My.Resources.patha)
            End If
            ' FileMode.Create overwrites any token file already saved at this path.
            Dim Stream As New FileStream(PfadAktuell + My.Resources.patha & My.Resources.pathb, FileMode.Create)
            serializedToken.CopyTo(Stream)
            Stream.Close()
            service.Close()
            MsgBox(My.Resources.ml3)
        Catch ex As Exception
            MsgBox(My.Resources.ml4)
        End Try
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        CheckBox1.Checked = True
    End Sub

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CheckBox1.Checked = False
        Button2.Enabled = False
        ' This connection is built from the application base directory and params7, not from a
        ' configured database path.
        Dim sqlceConnection As New SqlCeConnection(My.Resources.fmt0 & AppDomain.CurrentDomain.BaseDirectory & My.Resources.params7)
        Dim setting As Integer = 0
        Dim fehler As Boolean = False
        Try
            sqlceConnection.Open()
            Dim reader As SqlCeDataReader
            Dim query As String = My.Resources.fmt13
            Dim comm = New SqlCeCommand(query, sqlceConnection)
            comm.ExecuteNonQuery()
            reader = comm.ExecuteReader()
            While reader.Read()

                ' setting keeps 0 when no row is returned or the column is null. If several rows
                ' are returned, the last non-null value wins.
                If Not IsDBNull(reader(My.Resources.fmt62)) Then
                    setting = CType(reader(My.Resources.fmt62), Integer)

                End If
            End While
            reader.Close()
            sqlceConnection.Close()
        Catch eS As Exception
            MsgBox(eS.Message)
        End Try

        ' A value of 0 selects the ml5/ml6/bt5/bt4 texts. Any other value selects the
        ' ml10/ml11/bt9/bt8 set.
        If setting = 0 Then

            Label3.Text = My.Resources.ml5
            Label4.Text = My.Resources.ml6
            Button2.Text = My.Resources.bt5
            Button1.Text = My.Resources.bt4
        Else

            Label3.Text = My.Resources.ml10
            Label4.Text = My.Resources.ml11
            Button2.Text = My.Resources.bt9
            Button1.Text = My.Resources.bt8

        End If

    End Sub
End Class
