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

        ''' <summary>
        ''' Copies the items into this folder, each folder with all it holds. As in the shell, the
        ''' copy runs in the background and this returns before it ends.
        ''' </summary>
        Public Sub CopyHere(ByVal items As FolderItems)
            Threading.Tasks.Task.Run(Sub() ZipFile.ExtractToDirectory(items.Source, path))
        End Sub
    End Class

    Public Class FolderItems
        Friend ReadOnly Source As String

        Friend Sub New(ByVal source As String)
            Me.Source = source
        End Sub

        ''' <summary>How many top-level items the folder or zip holds now.</summary>
        Public ReadOnly Property Count As Integer
            Get
                If Directory.Exists(Source) Then Return Directory.GetFileSystemEntries(Source).Length
                Using archive = ZipFile.OpenRead(Source)
                    Return archive.Entries.Select(Function(entry) entry.FullName.Split("/"c)(0)).Distinct().Count()
                End Using
            End Get
        End Property
    End Class

End Namespace
