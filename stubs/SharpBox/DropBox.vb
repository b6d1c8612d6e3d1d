' Stand-in for SharpBox's Dropbox provider (AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox)
' and for Dropbox's sign-in service, which cannot be reached here. The sign-in keeps its records in
' the folder DropBoxSignIn beside the cloud's configuration folders: "requests" holds the request
' tokens not yet exchanged and the sign-in page of each, "issued" the access tokens it has given
' out, which are the only ones CloudStorage.Open lets into the DropBox folder. Nothing goes to
' the Internet.
Imports System.IO

Namespace AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox

    Public Class DropBoxConfiguration
        Implements ICloudStorageConfiguration

        Friend Sub New()
        End Sub

        ' Where the sign-in page sends the user back to; it only shows as a link there.
        Public Property AuthorizationCallBack As Uri
    End Class

    ' A request token from GetDropBoxRequestToken, to be exchanged for an access token.
    Public Class DropBoxRequestToken
        Friend ReadOnly Key As String
        Friend ReadOnly Secret As String

        Friend Sub New(key As String, secret As String)
            Me.Key = key
            Me.Secret = secret
        End Sub
    End Class

    ' An access token from ExchangeDropBoxRequestTokenIntoAccessToken or DeserializeSecurityToken.
    Friend Class DropBoxToken
        Implements ICloudStorageAccessToken

        Friend Const Header As String = "SharpBox DropBox access token"
        Friend ReadOnly Key As String
        Friend ReadOnly Secret As String

        Friend Sub New(key As String, secret As String)
            Me.Key = key
            Me.Secret = secret
        End Sub
    End Class

    Public NotInheritable Class DropBoxStorageProviderTools

        Private Sub New()
        End Sub

        Public Shared Function GetDropBoxRequestToken(configuration As DropBoxConfiguration, consumerKey As String, consumerSecret As String) As DropBoxRequestToken
            If configuration Is Nothing Then Throw New ArgumentNullException("configuration")
            If String.IsNullOrEmpty(consumerKey) OrElse String.IsNullOrEmpty(consumerSecret) Then
                Throw New UnauthorizedAccessException("Dropbox refused: no consumer key or secret.")
            End If
            Dim token As New DropBoxRequestToken(NewKey(), NewKey())
            Directory.CreateDirectory(Place("requests"))
            File.WriteAllLines(Path.Combine(Place("requests"), token.Key & ".txt"), New String() {token.Secret, consumerKey, consumerSecret})
            Return token
        End Function

        ' Writes the sign-in page for the request token and returns its file:// address.
        Public Shared Function GetDropBoxAuthorizationUrl(configuration As DropBoxConfiguration, requestToken As DropBoxRequestToken) As String
            If configuration Is Nothing Then Throw New ArgumentNullException("configuration")
            If requestToken Is Nothing Then Throw New ArgumentNullException("requestToken")
            If Not File.Exists(Path.Combine(Place("requests"), requestToken.Key & ".txt")) Then
                Throw New UnauthorizedAccessException("Dropbox refused: the request token is unknown or already exchanged.")
            End If
            Dim back As String = String.Empty
            If configuration.AuthorizationCallBack IsNot Nothing Then
                Dim link As String = Net.WebUtility.HtmlEncode(configuration.AuthorizationCallBack.AbsoluteUri)
                back = "<p><a href=""" & link & """>" & link & "</a></p>"
            End If
            Dim page As String = Path.Combine(Place("requests"), requestToken.Key & ".html")
            File.WriteAllText(page, "<html><head><title>Dropbox sign-in (stand-in)</title></head><body>" &
                "<h1>Dropbox sign-in (stand-in)</h1><p>Request " & requestToken.Key &
                " is approved. Go back to the program to finish linking.</p>" & back & "</body></html>")
            Return New Uri(page).AbsoluteUri
        End Function

        ' A request token is exchanged once, by the program that asked for it.
        Public Shared Function ExchangeDropBoxRequestTokenIntoAccessToken(configuration As DropBoxConfiguration, consumerKey As String, consumerSecret As String, requestToken As DropBoxRequestToken) As ICloudStorageAccessToken
            If configuration Is Nothing Then Throw New ArgumentNullException("configuration")
            If requestToken Is Nothing Then Throw New ArgumentNullException("requestToken")
            Dim request As String = Path.Combine(Place("requests"), requestToken.Key & ".txt")
            If Not File.Exists(request) Then
                Throw New UnauthorizedAccessException("Dropbox refused: the request token is unknown or already exchanged.")
            End If
            Dim lines() As String = File.ReadAllLines(request)
            If lines.Length <> 3 OrElse lines(0) <> requestToken.Secret OrElse lines(1) <> consumerKey OrElse lines(2) <> consumerSecret Then
                Throw New UnauthorizedAccessException("Dropbox refused: the request token belongs to another program.")
            End If
            File.Delete(request)
            File.Delete(Path.Combine(Place("requests"), requestToken.Key & ".html"))
            Dim token As New DropBoxToken(NewKey(), NewKey())
            Directory.CreateDirectory(Place("issued"))
            File.WriteAllText(Path.Combine(Place("issued"), token.Key & ".txt"), token.Secret)
            Return token
        End Function

        ' True for an access token the exchange above has given out.
        Friend Shared Function IsIssued(token As DropBoxToken) As Boolean
            If token Is Nothing OrElse token.Key.Length <> 32 Then Return False
            For Each c As Char In token.Key
                If "0123456789abcdef".IndexOf(c) < 0 Then Return False
            Next
            Dim record As String = Path.Combine(Place("issued"), token.Key & ".txt")
            Return File.Exists(record) AndAlso File.ReadAllText(record) = token.Secret
        End Function

        Private Shared Function Place(part As String) As String
            Return Path.Combine(CloudStorage.CloudRoot(), "DropBoxSignIn", part)
        End Function

        Private Shared Function NewKey() As String
            Return Guid.NewGuid().ToString("N")
        End Function

    End Class

End Namespace
