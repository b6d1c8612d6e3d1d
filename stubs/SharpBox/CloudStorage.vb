' Stand-in for SharpBox (AppLimit.CloudComputing.SharpBox), the library PeldeNor uses to store
' backups in Dropbox, WebDAV, CloudMe, HiDrive and SmartDrive clouds, none of which can be reached
' here. It holds just the members PeldeNor calls, and the "cloud" is a folder on this machine:
' the folder named by the environment variable SHARPBOX_CLOUD_ROOT, or else SharpBoxCloud under
' the local application data folder. Each configuration has its own folder below it, such as
' DropBox, CloudMe or WebDav_<host>_<path>, and cloud paths like "/Backup/sub" lie inside that.
Imports System.IO
Imports AppLimit.CloudComputing.SharpBox.StorageProvider
Imports AppLimit.CloudComputing.SharpBox.StorageProvider.DropBox

Namespace AppLimit.CloudComputing.SharpBox

    Public Enum nSupportedCloudConfigurations
        DropBox = 0
        SmartDrive = 3
        WebDav = 4
        CloudMe = 5
        HiDrive = 6
    End Enum

    Public Interface ICloudStorageConfiguration
    End Interface

    Public Interface ICloudStorageAccessToken
    End Interface

    Public Interface ICloudFileSystemEntry
        ReadOnly Property Name As String
        ReadOnly Property Length As Long
        ReadOnly Property Modified As DateTime
    End Interface

    Public Interface ICloudDirectoryEntry
        Inherits ICloudFileSystemEntry
    End Interface

    Public Class CloudStorage

        ' The configuration's folder while the storage is open, Nothing while it is closed.
        Private folder As String

        Public Shared Function GetCloudConfigurationEasy(configtype As nSupportedCloudConfigurations) As ICloudStorageConfiguration
            Return MakeConfiguration(configtype, Nothing)
        End Function

        Public Shared Function GetCloudConfigurationEasy(configtype As nSupportedCloudConfigurations, serviceLocator As Uri) As ICloudStorageConfiguration
            If serviceLocator Is Nothing Then Throw New ArgumentNullException("serviceLocator")
            Return MakeConfiguration(configtype, serviceLocator)
        End Function

        ' The credentials are checked by Open, so here they only select the overload.
        Public Shared Function GetCloudConfigurationEasy(configtype As nSupportedCloudConfigurations, credentials As GenericNetworkCredentials) As ICloudStorageConfiguration
            Return MakeConfiguration(configtype, Nothing)
        End Function

        Private Shared Function MakeConfiguration(configtype As nSupportedCloudConfigurations, serviceLocator As Uri) As ICloudStorageConfiguration
            If Not [Enum].IsDefined(GetType(nSupportedCloudConfigurations), configtype) Then
                Throw New NotSupportedException("Cloud configuration " & CInt(configtype) & " is not supported.")
            End If
            If configtype = nSupportedCloudConfigurations.WebDav AndAlso serviceLocator Is Nothing Then
                Throw New ArgumentException("A WebDav configuration needs the server address.")
            End If
            If configtype = nSupportedCloudConfigurations.DropBox Then Return New DropBoxConfiguration()
            Return New CloudStorageConfiguration(configtype, serviceLocator)
        End Function

        ' The cloud's folder on this machine.
        Friend Shared Function CloudRoot() As String
            Dim root As String = Environment.GetEnvironmentVariable("SHARPBOX_CLOUD_ROOT")
            If String.IsNullOrEmpty(root) Then
                root = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SharpBoxCloud")
            End If
            Return root
        End Function

        ' Logs in the way a server would at its simplest: a Dropbox configuration takes only an
        ' access token that the sign-in (DropBoxStorageProviderTools) has issued, every other one
        ' takes a user name and password and refuses an empty user name.
        Public Function Open(configuration As ICloudStorageConfiguration, token As ICloudStorageAccessToken) As ICloudStorageAccessToken
            If configuration Is Nothing Then Throw New ArgumentNullException("configuration")
            Dim name As String
            If TypeOf configuration Is DropBoxConfiguration Then
                If Not DropBoxStorageProviderTools.IsIssued(TryCast(token, DropBoxToken)) Then
                    Throw New UnauthorizedAccessException("Login refused: Dropbox did not issue this access token.")
                End If
                name = "DropBox"
            ElseIf TypeOf configuration Is CloudStorageConfiguration Then
                Dim credentials = TryCast(token, GenericNetworkCredentials)
                If credentials Is Nothing OrElse String.IsNullOrWhiteSpace(credentials.UserName) Then
                    Throw New UnauthorizedAccessException("Login refused: no user name.")
                End If
                name = DirectCast(configuration, CloudStorageConfiguration).FolderName
            Else
                Throw New ArgumentException("Unknown cloud configuration.", "configuration")
            End If
            Dim place As String = Path.Combine(CloudRoot(), name)
            Directory.CreateDirectory(place)
            folder = place
            Return token
        End Function

        ' Closing a storage that is not open does nothing; PeldeNor closes after a failed Open
        ' and sometimes twice.
        Public Sub Close()
            folder = Nothing
        End Sub

        ' Makes the folder and any missing parents; a folder that is there already is returned.
        Public Function CreateFolder(path As String) As ICloudDirectoryEntry
            Dim local As String = LocalPath(path)
            If File.Exists(local) Then Throw New IOException("A file named " & path & " is already in the cloud.")
            Directory.CreateDirectory(local)
            Return New CloudFolderEntry(local, local = folder)
        End Function

        ' Copies the local file into the cloud folder under its own name, replacing one that is there.
        Public Function UploadFile(filePath As String, targetContainer As String) As ICloudFileSystemEntry
            Dim local As String = LocalPath(targetContainer)
            If Not Directory.Exists(local) Then Throw New DirectoryNotFoundException("The cloud folder " & targetContainer & " does not exist.")
            Dim name As String = filePath.Substring(filePath.LastIndexOfAny(New Char() {"/"c, "\"c}) + 1)
            Dim target As String = System.IO.Path.Combine(local, name)
            If Directory.Exists(target) Then Throw New IOException("A folder named " & name & " is already in the cloud folder " & targetContainer & ".")
            File.Copy(filePath, target, True)
            Return New CloudFileEntry(target)
        End Function

        ' Deletes a file, or a folder with everything in it.
        Public Sub DeleteFileSystemEntry(path As String)
            Dim local As String = LocalPath(path)
            If local = folder Then Throw New ArgumentException("The cloud's root folder cannot be deleted.")
            If Directory.Exists(local) Then
                Directory.Delete(local, True)
            ElseIf File.Exists(local) Then
                File.Delete(local)
            Else
                Throw New FileNotFoundException("There is no " & path & " in the cloud.")
            End If
        End Sub

        ' Gives a file or folder a new name in the same folder.
        Public Sub RenameFileSystemEntry(path As String, newName As String)
            Dim local As String = LocalPath(path)
            If String.IsNullOrEmpty(newName) OrElse newName.IndexOfAny(New Char() {"/"c, "\"c}) >= 0 OrElse newName = "." OrElse newName = ".." Then
                Throw New ArgumentException("The new name " & newName & " is not a plain name.")
            End If
            If local = folder Then Throw New ArgumentException("The cloud's root folder cannot be renamed.")
            Dim target As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(local), newName)
            If target = local Then Return
            ' A change of case only is no clash, even where names ignore case.
            If Not String.Equals(target, local, StringComparison.OrdinalIgnoreCase) AndAlso (File.Exists(target) OrElse Directory.Exists(target)) Then
                Throw New IOException(newName & " is already in the cloud.")
            End If
            If Directory.Exists(local) Then
                Directory.Move(local, target)
            ElseIf File.Exists(local) Then
                File.Move(local, target)
            Else
                Throw New FileNotFoundException("There is no " & path & " in the cloud.")
            End If
        End Sub

        ' Only Dropbox access tokens are written out; the text format is the one
        ' DeserializeSecurityToken reads.
        Public Function SerializeSecurityToken(token As ICloudStorageAccessToken) As Stream
            Dim issued = TryCast(token, DropBoxToken)
            If issued Is Nothing Then Throw New ArgumentException("Only Dropbox access tokens can be serialized.", "token")
            Dim content As String = DropBoxToken.Header & vbLf & issued.Key & vbLf & issued.Secret & vbLf
            Return New MemoryStream(Text.Encoding.UTF8.GetBytes(content))
        End Function

        ' Reads the token from the stream's current position to its end; the stream stays open.
        Public Function DeserializeSecurityToken(tokenStream As Stream) As ICloudStorageAccessToken
            If tokenStream Is Nothing Then Throw New ArgumentNullException("tokenStream")
            Dim reader As New StreamReader(tokenStream, Text.Encoding.UTF8)
            Dim lines() As String = reader.ReadToEnd().Split(New Char() {ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
            If lines.Length <> 3 OrElse lines(0) <> DropBoxToken.Header Then
                Throw New InvalidDataException("The stream holds no security token.")
            End If
            Return New DropBoxToken(lines(1), lines(2))
        End Function

        ' The local path of a cloud path. "/" and "\" both separate, and the path is always
        ' taken from the configuration's folder, with or without a leading separator.
        Private Function LocalPath(cloudPath As String) As String
            If folder Is Nothing Then Throw New InvalidOperationException("The cloud storage is not open.")
            Dim local As String = folder
            For Each part As String In If(cloudPath, String.Empty).Split(New Char() {"/"c, "\"c}, StringSplitOptions.RemoveEmptyEntries)
                If part = ".." Then Throw New ArgumentException("The cloud path " & cloudPath & " leads out of the cloud.")
                If part <> "." Then local = Path.Combine(local, part)
            Next
            Return local
        End Function

    End Class

    ' Any configuration but Dropbox: the provider and, for WebDav, the server address.
    Friend Class CloudStorageConfiguration
        Implements ICloudStorageConfiguration

        Private ReadOnly provider As nSupportedCloudConfigurations
        Private ReadOnly serviceLocator As Uri

        Public Sub New(provider As nSupportedCloudConfigurations, serviceLocator As Uri)
            Me.provider = provider
            Me.serviceLocator = serviceLocator
        End Sub

        ' A readable file name: "CloudMe", or "WebDav_host_path" (and the port if not the usual one).
        Public ReadOnly Property FolderName As String
            Get
                Dim name As String = provider.ToString()
                If serviceLocator IsNot Nothing Then
                    name &= "_" & serviceLocator.Host
                    If Not serviceLocator.IsDefaultPort AndAlso serviceLocator.Port > 0 Then name &= "_" & serviceLocator.Port
                    Dim serverPath As String = Uri.UnescapeDataString(serviceLocator.AbsolutePath).Trim("/"c)
                    If serverPath <> String.Empty Then name &= "_" & serverPath
                End If
                For Each c As Char In "\/:*?""<>|"
                    name = name.Replace(c, "_"c)
                Next
                Dim plain As New Text.StringBuilder()
                For Each c As Char In name
                    plain.Append(If(Char.IsControl(c), "_"c, c))
                Next
                Return plain.ToString().TrimEnd("."c, " "c)
            End Get
        End Property
    End Class

    Friend Class CloudFileEntry
        Implements ICloudFileSystemEntry

        Protected ReadOnly LocalPath As String

        Public Sub New(localPath As String)
            Me.LocalPath = localPath
        End Sub

        Public Overridable ReadOnly Property Name As String Implements ICloudFileSystemEntry.Name
            Get
                Return Path.GetFileName(LocalPath)
            End Get
        End Property

        Public Overridable ReadOnly Property Length As Long Implements ICloudFileSystemEntry.Length
            Get
                Return New FileInfo(LocalPath).Length
            End Get
        End Property

        Public ReadOnly Property Modified As DateTime Implements ICloudFileSystemEntry.Modified
            Get
                Return File.GetLastWriteTime(LocalPath)
            End Get
        End Property
    End Class

    ' A folder's length is the size of all the files in it and below it.
    Friend Class CloudFolderEntry
        Inherits CloudFileEntry
        Implements ICloudDirectoryEntry

        Private ReadOnly isRoot As Boolean

        Public Sub New(localPath As String, isRoot As Boolean)
            MyBase.New(localPath)
            Me.isRoot = isRoot
        End Sub

        Public Overrides ReadOnly Property Name As String
            Get
                Return If(isRoot, "/", MyBase.Name)
            End Get
        End Property

        Public Overrides ReadOnly Property Length As Long
            Get
                Dim total As Long = 0
                For Each f As String In Directory.GetFiles(LocalPath, "*", SearchOption.AllDirectories)
                    total += New FileInfo(f).Length
                Next
                Return total
            End Get
        End Property
    End Class

End Namespace

Namespace AppLimit.CloudComputing.SharpBox.StorageProvider

    ' User name and password for the clouds that log in with them.
    Public Class GenericNetworkCredentials
        Implements ICloudStorageAccessToken

        Public Property UserName As String
        Public Property Password As String
    End Class

End Namespace
