' Stand-in for AlphaVSS (Alphaleonis.Win32.Vss): the Windows volume shadow copy service, which
' no machine here has. It holds just the members BriviVia calls, and LoadImplementation reports
' that no snapshot service exists, so the caller takes its own error path.
Namespace Alphaleonis.Win32.Vss

    Public Enum VssBackupType
        Full
    End Enum

    Public Class VssSnapshotProperties
        Public Property SnapshotDeviceObject As String
    End Class

    Public Interface IVssImplementation
        Function CreateVssBackupComponents() As IVssBackupComponents
    End Interface

    Public Interface IVssBackupComponents
        Inherits IDisposable
        Sub InitializeForBackup(bootableSystemState As String)
        Sub SetBackupState(selectComponents As Boolean, backupBootableSystemState As Boolean, backupType As VssBackupType, partialFileSupport As Boolean)
        Sub GatherWriterMetadata()
        Function StartSnapshotSet() As Guid
        Function AddToSnapshotSet(volumeName As String, providerId As Guid) As Guid
        Sub PrepareForBackup()
        Sub DoSnapshotSet()
        Function GetSnapshotProperties(snapshotId As Guid) As VssSnapshotProperties
        Sub DeleteSnapshotSet(snapshotSetId As Guid, forceDelete As Boolean)
    End Interface

    Public NotInheritable Class VssUtils
        Private Sub New()
        End Sub

        Public Shared Function LoadImplementation() As IVssImplementation
            Throw New PlatformNotSupportedException("The volume shadow copy service is not available on this system.")
        End Function
    End Class
End Namespace
