' Stand-in for Windows Script Host's COM library (IWshRuntimeLibrary), which does not exist off
' Windows. It holds only what Form1.DesktopLNK and Form1.StartupLNK call. A shortcut is saved as
' a plain text file, the target path on its first line and the arguments on its second, in place
' of the binary .lnk format.
Imports System.IO

Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShortcut
        Private ReadOnly fullName As String
        Public Property TargetPath As String
        Public Property Arguments As String

        Friend Sub New(ByVal fullName As String)
            Me.fullName = fullName
        End Sub

        ''' <summary>Writes the shortcut, replacing one already at its path.</summary>
        Public Sub Save()
            File.WriteAllLines(fullName, {TargetPath, Arguments})
        End Sub
    End Class

End Namespace
