' Stand-in for Starksoft.Net.Ftp, the FTP client library, which no registry serves. Only the
' members PeldeNor calls; each one is handed on to System.Net.FtpWebRequest, one request (and one
' connection) per call. The client keeps the login and a current directory of its own, and every
' path, relative or absolute, is turned into an absolute one below the login directory.
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Starksoft.Net.Ftp

    Public Enum TransferType
        Binary
        Ascii
    End Enum

    Public Enum TransferMode
        Active
        Passive
    End Enum

    ' Create writes the remote file, replacing one that is already there.
    Public Enum FileAction
        Create
    End Enum

    Public Class FtpItem

        Private ReadOnly path As String

        Friend Sub New(fullPath As String)
            path = fullPath
        End Sub

        ' The absolute remote path, e.g. /backup/2024/file.zip.
        Public ReadOnly Property FullPath As String
            Get
                Return path
            End Get
        End Property

    End Class

    Public Class FtpItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of FtpItem)
    End Class

    Public Class FtpClient

        ' One entry of a remote directory listing.
        Private Class Entry
            Public Name As String
            Public IsDirectory As Boolean
            Public Size As Long
        End Class

        ' One line of a Unix-style directory listing:
        ' drwxr-xr-x   2 owner    group        4096 Dec 15 01:50 name
        Private Shared ReadOnly UnixLine As New Regex(
            "^(?<kind>[-dlbcps])\S{9}\S*\s+\d+\s+\S+(\s+\S+)?\s+(?<size>\d+)\s+[A-Za-z]{3}\s+\d{1,2}\s+(\d{1,2}:\d{2}|\d{4})\s(?<name>.+)$")

        Private ReadOnly host As String
        Private ReadOnly port As Integer
        Private login As NetworkCredential
        ' The login directory as the server's PWD names it, without a trailing slash ("" for "/").
        Private home As String = ""
        Private current As String = "/"

        Public Sub New(host As String, port As Integer)
            Me.host = host
            Me.port = port
        End Sub

        Public Property FileTransferType As TransferType = TransferType.Binary

        Public Property DataTransferMode As TransferMode = TransferMode.Passive

        ' Absolute, without a trailing slash except for the root "/".
        Public ReadOnly Property CurrentDirectory As String
            Get
                Return current
            End Get
        End Property

        ' Logs in once to check the host, the port and the password; throws when that fails.
        ' No data connection is opened.
        Public Sub Open(user As String, password As String)
            login = New NetworkCredential(user, password)
            current = "/"
            Try
                Using response As FtpWebResponse = Command("/", WebRequestMethods.Ftp.PrintWorkingDirectory)
                    ' 257 "/home/user" is the current directory.
                    Dim reply As String = response.StatusDescription
                    Dim first As Integer = reply.IndexOf(""""c)
                    Dim last As Integer = reply.LastIndexOf(""""c)
                    home = If(last > first + 1, reply.Substring(first + 1, last - first - 1).Replace("""""", """").TrimEnd("/"c), "")
                End Using
            Catch
                login = Nothing
                Throw
            End Try
        End Sub

        Public Sub Close()
            login = Nothing
        End Sub

        Public Sub ChangeDirectory(path As String)
            Dim target As String = Resolve(path)
            If Not IsDirectory(target) Then
                Throw New DirectoryNotFoundException("The remote directory " & target & " does not exist.")
            End If
            current = target
        End Sub

        ' Takes a path of several levels ("a/b/c" or "/a/b/c"); on failure the current directory
        ' stays as it was.
        Public Sub ChangeDirectoryMultiPath(path As String)
            ChangeDirectory(path)
        End Sub

        Public Sub MakeDirectory(path As String)
            Command(Resolve(path), WebRequestMethods.Ftp.MakeDirectory).Close()
        End Sub

        Public Sub DeleteFile(path As String)
            Command(Resolve(path), WebRequestMethods.Ftp.DeleteFile).Close()
        End Sub

        ' The directory must be empty.
        Public Sub DeleteDirectory(path As String)
            Command(Resolve(path), WebRequestMethods.Ftp.RemoveDirectory).Close()
        End Sub

        Public Sub Rename(path As String, newPath As String)
            Dim request As FtpWebRequest = NewRequest(Resolve(path), WebRequestMethods.Ftp.Rename)
            ' The request's own path is taken below the login directory, but the new name is sent
            ' as it is, so it is made absolute on the server.
            request.RenameTo = home & Resolve(newPath)
            request.GetResponse().Close()
        End Sub

        ' True when a file or a directory of that name is there.
        Public Function Exists(path As String) As Boolean
            Dim target As String = Resolve(path)
            If target = "/" Then Return IsDirectory(target)
            Return FindEntry(target) IsNot Nothing
        End Function

        ' Asks with SIZE. Some servers refuse SIZE while the connection is in ASCII mode, and
        ' FtpWebRequest sends no TYPE before it, so when the server turns SIZE down the size is
        ' taken from the parent directory's listing instead; if the file is not there either, the
        ' SIZE error stands.
        Public Function GetFileSize(path As String) As Long
            Dim target As String = Resolve(path)
            Try
                Using response As FtpWebResponse = Command(target, WebRequestMethods.Ftp.GetFileSize)
                    Return response.ContentLength
                End Using
            Catch ex As WebException When TypeOf ex.Response Is FtpWebResponse
                Dim entry As Entry = FindEntry(target)
                If entry Is Nothing OrElse entry.IsDirectory Then Throw
                Return entry.Size
            End Try
        End Function

        ' Uploads the local file into the current directory under its own name.
        Public Sub PutFile(localPath As String, action As FileAction)
            Dim remote As String = Resolve(System.IO.Path.GetFileName(localPath))
            Using source As New FileStream(localPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim request As FtpWebRequest = NewRequest(remote, WebRequestMethods.Ftp.UploadFile)
                request.ContentLength = source.Length
                Using target As Stream = request.GetRequestStream()
                    source.CopyTo(target)
                End Using
                request.GetResponse().Close()
            End Using
        End Sub

        ' Everything below path, at any depth: each directory comes before its own contents.
        Public Function GetDirListDeep(path As String) As FtpItemCollection
            Dim top As String = Resolve(path)
            If Not IsDirectory(top) Then
                Throw New DirectoryNotFoundException("The remote directory " & top & " does not exist.")
            End If
            Dim items As New FtpItemCollection()
            AddBelow(top, items)
            Return items
        End Function

        Private Sub AddBelow(directory As String, items As FtpItemCollection)
            For Each entry As Entry In Listing(directory)
                Dim full As String = Combine(directory, entry.Name)
                items.Add(New FtpItem(full))
                If entry.IsDirectory Then AddBelow(full, items)
            Next
        End Sub

        ' The root has no parent, so for it the server is only asked whether the login works;
        ' anything else is looked up in its parent's listing.
        Private Function IsDirectory(path As String) As Boolean
            If path = "/" Then
                Command(path, WebRequestMethods.Ftp.PrintWorkingDirectory).Close()
                Return True
            End If
            Dim entry As Entry = FindEntry(path)
            Return entry IsNot Nothing AndAlso entry.IsDirectory
        End Function

        ' The parent's listing entry for path, or Nothing when there is none
        ' or the parent does not exist.
        Private Function FindEntry(path As String) As Entry
            Dim cut As Integer = path.LastIndexOf("/"c)
            Dim parent As String = If(cut = 0, "/", path.Substring(0, cut))
            Dim name As String = path.Substring(cut + 1)
            Dim entries As List(Of Entry)
            Try
                entries = Listing(parent)
            Catch ex As WebException When IsUnavailable(ex)
                Return Nothing
            End Try
            For Each entry As Entry In entries
                If entry.Name = name Then Return entry
            Next
            Return Nothing
        End Function

        ' The entries of a remote directory, without "." and "..".
        Private Function Listing(directory As String) As List(Of Entry)
            Dim entries As New List(Of Entry)
            Dim request As FtpWebRequest = NewRequest(directory, WebRequestMethods.Ftp.ListDirectoryDetails)
            Using response As WebResponse = request.GetResponse(),
                  reader As New StreamReader(response.GetResponseStream(), Encoding.UTF8)
                Dim line As String = reader.ReadLine()
                While line IsNot Nothing
                    Dim match As Match = UnixLine.Match(line)
                    If match.Success Then
                        Dim kind As String = match.Groups("kind").Value
                        Dim name As String = match.Groups("name").Value
                        If kind = "l" AndAlso name.Contains(" -> ") Then name = name.Substring(0, name.IndexOf(" -> "))
                        If name <> "." AndAlso name <> ".." Then
                            entries.Add(New Entry With {.Name = name, .IsDirectory = (kind = "d"), .Size = Long.Parse(match.Groups("size").Value)})
                        End If
                    End If
                    line = reader.ReadLine()
                End While
            End Using
            Return entries
        End Function

        ' A request that has no data to send or read; its response is returned for the caller to close.
        Private Function Command(path As String, method As String) As FtpWebResponse
            Return CType(NewRequest(path, method).GetResponse(), FtpWebResponse)
        End Function

        Private Function NewRequest(path As String, method As String) As FtpWebRequest
            If login Is Nothing Then Throw New InvalidOperationException("The FTP client is not open.")
            Dim request As FtpWebRequest = CType(WebRequest.Create(ToUri(path)), FtpWebRequest)
            request.Method = method
            request.Credentials = login
            request.UseBinary = (FileTransferType = TransferType.Binary)
            request.UsePassive = (DataTransferMode = TransferMode.Passive)
            request.KeepAlive = False
            Return request
        End Function

        Private Function ToUri(path As String) As Uri
            Dim parts As New List(Of String)
            For Each part As String In path.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                parts.Add(Uri.EscapeDataString(part))
            Next
            Return New Uri("ftp://" & host & ":" & port & "/" & String.Join("/", parts))
        End Function

        ' Makes path absolute against the current directory and drops ".", ".." and empty parts.
        Private Function Resolve(path As String) As String
            If String.IsNullOrEmpty(path) Then Throw New ArgumentException("No remote path given.", "path")
            Dim parts As New List(Of String)
            If Not path.StartsWith("/") Then parts.AddRange(current.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries))
            For Each part As String In path.Split("/"c)
                If part = ".." Then
                    If parts.Count > 0 Then parts.RemoveAt(parts.Count - 1)
                ElseIf part <> "" AndAlso part <> "." Then
                    parts.Add(part)
                End If
            Next
            Return "/" & String.Join("/", parts)
        End Function

        Private Shared Function Combine(directory As String, name As String) As String
            Return If(directory = "/", "/" & name, directory & "/" & name)
        End Function

        ' The server's 550 answer: no such file or directory (or no access to it).
        Private Shared Function IsUnavailable(ex As WebException) As Boolean
            Dim response As FtpWebResponse = TryCast(ex.Response, FtpWebResponse)
            Return response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable
        End Function

    End Class

End Namespace
