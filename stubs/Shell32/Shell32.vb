' Stand-in for the Windows shell's COM library Shell32 (Shell.Application), which is not to be had here.
' It holds only what Downloads.ClassUnzip calls: NameSpace of a folder or a .zip file, its Items,
' and CopyHere, which extracts a zip's items into the folder with System.IO.Compression.
Namespace Shell32

    Public Interface IShellDispatch2
        Function [NameSpace](ByVal vDir As Object) As Folder
    End Interface

    Public Interface Folder
        Function Items() As FolderItems
        Sub CopyHere(ByVal vItem As Object, Optional ByVal vOptions As Object = Nothing)
    End Interface

    Public Interface FolderItems
    End Interface

    <ProgId("Shell.Application")> _
    Public Class ShellApplication
        Implements IShellDispatch2

        Public Function [NameSpace](ByVal vDir As Object) As Folder Implements IShellDispatch2.NameSpace
            Dim path As String = CStr(vDir)
            If Directory.Exists(path) OrElse File.Exists(path) Then Return New ShellFolder(path)
            Return Nothing
        End Function
    End Class

    Public Class ShellFolder
        Implements Folder, FolderItems

        Private ReadOnly _path As String

        Public Sub New(ByVal path As String)
            _path = path
        End Sub

        Public Function Items() As FolderItems Implements Folder.Items
            Return Me
        End Function

        Public Sub CopyHere(ByVal vItem As Object, Optional ByVal vOptions As Object = Nothing) Implements Folder.CopyHere
            ZipFile.ExtractToDirectory(DirectCast(vItem, ShellFolder)._path, _path)
        End Sub
    End Class
End Namespace
