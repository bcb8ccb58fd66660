' Stand-in for the Windows shell's COM library (Shell32), which does not exist off Windows.
' It holds only what Form1.ExtractZip calls, and reads a zip with System.IO.Compression.
Imports System.IO
Imports System.IO.Compression

Namespace Shell32

    Public Class Shell
        ''' <summary>A Folder for an existing folder or zip file; Nothing for a path that is not there.</summary>
        Public Function [NameSpace](ByVal path As String) As Folder
            If Directory.Exists(path) OrElse File.Exists(path) Then Return New Folder(path)
            Return Nothing
        End Function
    End Class

    Public Class Folder
        Private ReadOnly path As String

        Friend Sub New(ByVal path As String)
            Me.path = path
        End Sub

        ''' <summary>The folder's top-level items.</summary>
        Public Function Items() As FolderItems
            Return New FolderItems(path)
        End Function

        ''' <summary>Copies the items into this folder, each folder with all it holds.</summary>
        Public Sub CopyHere(ByVal items As FolderItems)
            ZipFile.ExtractToDirectory(items.Source, path)
        End Sub
    End Class

    Public Class FolderItems
        Friend ReadOnly Source As String

        Friend Sub New(ByVal source As String)
            Me.Source = source
        End Sub
    End Class

End Namespace
