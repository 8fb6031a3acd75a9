Imports System.Security.Principal

''' <summary>
''' Rights checks for Ngenisanje: ngen runs directly when the program is elevated or can ask for
''' elevation, otherwise through the helper service.
''' </summary>
Public Class clsRun
    Public Shared Function IsRunningAsAdmin() As Boolean
        Return New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator)
    End Function

    ''' <summary>
    ''' The "runas" verb asks for elevation only on Windows Vista or newer.
    ''' </summary>
    Public Shared Function CanElevateToAdmin() As Boolean
        Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6
    End Function
End Class
