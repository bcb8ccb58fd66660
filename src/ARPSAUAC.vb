Module ARPSAUAC

    ''' <summary>Whether the current user holds the Administrator role.</summary>
    Public Function IsAdmin() As Boolean
        Dim principal As New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent())
        Return principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
    End Function

End Module
