' Stand-in for ComponentOne's C1Zip (C1.C1Zip.C1ZipFile), which can't be had here. It holds only
' the members the program calls (backup, restore and the LIVE export's picture zips) and does the
' work with System.IO.Compression from Mono.
Imports System.IO
Imports System.IO.Compression

Namespace C1.C1Zip

    Public Class C1ZipFile
        Private mArchive As ZipArchive
        Private mFileName As String
        Private mEntries As C1ZipEntries

        Public Sub New()
            mEntries = New C1ZipEntries(Me)
        End Sub

        ''' <summary>
        ''' The path as given to Create or Open. It is kept after Close, because the export reads it
        ''' to delete an empty zip.
        ''' </summary>
        Public ReadOnly Property FileName() As String
            Get
                Return mFileName
            End Get
        End Property

        Public ReadOnly Property Entries() As C1ZipEntries
            Get
                Return mEntries
            End Get
        End Property

        Friend ReadOnly Property Archive() As ZipArchive
            Get
                If mArchive Is Nothing Then Throw New InvalidOperationException("No zip file is open.")
                Return mArchive
            End Get
        End Property

        ''' <summary>
        ''' Starts a new, empty zip at path, replacing any file already there.
        ''' </summary>
        Public Sub Create(ByVal path As String)
            Close()
            Dim p As String = FixPath(path)
            If File.Exists(p) Then File.Delete(p)
            mArchive = ZipFile.Open(p, ZipArchiveMode.Update)
            mFileName = path
        End Sub

        ''' <summary>
        ''' Opens an existing zip for reading; the program only extracts from an opened zip.
        ''' </summary>
        Public Sub Open(ByVal path As String)
            Close()
            mArchive = ZipFile.OpenRead(FixPath(path))
            mFileName = path
        End Sub

        ''' <summary>
        ''' Writes a created zip to disk and releases the file.
        ''' </summary>
        Public Sub Close()
            If mArchive IsNot Nothing Then
                mArchive.Dispose()
                mArchive = Nothing
            End If
        End Sub

        ''' <summary>
        ''' The program builds Windows paths: backslashes become slashes and doubled ones collapse.
        ''' </summary>
        Friend Shared Function FixPath(ByVal path As String) As String
            Return System.IO.Path.GetFullPath(path.Replace("\", "/"))
        End Function
    End Class

    Public Class C1ZipEntries
        Private mOwner As C1ZipFile

        Friend Sub New(ByVal owner As C1ZipFile)
            mOwner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return mOwner.Archive.Entries.Count
            End Get
        End Property

        ''' <summary>
        ''' Adds a file under its own name, without its folder.
        ''' </summary>
        Public Sub Add(ByVal fileName As String)
            Add(fileName, Path.GetFileName(C1ZipFile.FixPath(fileName)))
        End Sub

        ''' <summary>
        ''' Adds a file under entryName, replacing an entry of that name.
        ''' </summary>
        Public Sub Add(ByVal fileName As String, ByVal entryName As String)
            entryName = entryName.Replace("\", "/")
            Dim old As ZipArchiveEntry = mOwner.Archive.GetEntry(entryName)
            If old IsNot Nothing Then old.Delete()
            mOwner.Archive.CreateEntryFromFile(C1ZipFile.FixPath(fileName), entryName)
        End Sub

        ''' <summary>
        ''' Adds the folder's files and its subfolders' (the program passes "*.*" and True), named
        ''' relative to the folder, so the folder's own files come back at the top level of the zip.
        ''' </summary>
        Public Sub AddFolder(ByVal folder As String, ByVal mask As String, ByVal recursive As Boolean)
            Dim root As String = C1ZipFile.FixPath(folder).TrimEnd("/"c) & "/"
            ' "*.*" means every file, as on Windows, including names without a dot.
            For Each f As String In Directory.GetFiles(root, "*", SearchOption.AllDirectories)
                Add(f, Path.GetFullPath(f).Substring(root.Length))
            Next
        End Sub

        ''' <summary>
        ''' Extracts every entry below folder, keeping the entries' subfolders and overwriting
        ''' files already there.
        ''' </summary>
        Public Sub ExtractFolder(ByVal folder As String)
            Dim root As String = C1ZipFile.FixPath(folder)
            For Each entry As ZipArchiveEntry In mOwner.Archive.Entries
                Dim target As String = Path.GetFullPath(Path.Combine(root, entry.FullName.Replace("\", "/")))
                ' An entry naming a place outside the folder is skipped.
                If Not target.StartsWith(root.TrimEnd("/"c) & "/") Then Continue For
                If entry.FullName.EndsWith("/") Then
                    Directory.CreateDirectory(target)
                Else
                    Directory.CreateDirectory(Path.GetDirectoryName(target))
                    entry.ExtractToFile(target, True)
                End If
            Next
        End Sub
    End Class

End Namespace
