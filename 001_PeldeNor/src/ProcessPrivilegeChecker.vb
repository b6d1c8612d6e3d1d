' Tells whether the current user is an administrator.
Public Class ProcessPrivilegeChecker
    Public ReadOnly Property userisadmin As Boolean
        Get
            Return New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent()).IsInRole(Security.Principal.WindowsBuiltInRole.Administrator)
        End Get
    End Property
End Class
