' Stand-in for CLKsFATXLib, the outside library that reads Xbox FATX drives and drive images.
' It can't be had here, so a drive is a plain folder on disk: its subfolders and files are the
' drive's folders and files. The folders that count as attached drives are listed in the
' environment variable FATX_DRIVES, separated by the system's path separator.
Imports System.IO

Namespace CLKsFATXLib

    Public Enum DriveType
        HardDisk
        USB
        Image
    End Enum

    Public NotInheritable Class StartHere
        Public Shared Function GetFATXDrives() As Drive()
            Dim paths As String = Environment.GetEnvironmentVariable("FATX_DRIVES")
            If String.IsNullOrEmpty(paths) Then Return New Drive() {}
            Return paths.Split(Path.PathSeparator).Where(Function(p) Directory.Exists(p) AndAlso Directory.EnumerateFileSystemEntries(p).Any()).Select(Function(p, i) New Drive(p, i)).ToArray()
        End Function
    End Class

    Public NotInheritable Class Drive
        Private ReadOnly _root As DirectoryInfo

        Public Sub New(ByVal path As String)
            Me.New(path, 0)
        End Sub

        Friend Sub New(ByVal path As String, ByVal index As Integer)
            _root = New DirectoryInfo(path)
            If Not _root.Exists OrElse _root.GetFileSystemInfos().Length = 0 Then Throw New Exception("Drive not formatted!")
            DeviceIndex = index
        End Sub

        Public ReadOnly Property DeviceIndex As Integer
        Public ReadOnly Property Vdrive As DriveType = DriveType.USB

        Public ReadOnly Property VolumeLabel As String
            Get
                Return _root.Name
            End Get
        End Property

        Public ReadOnly Property FilePath As String
            Get
                Return _root.FullName
            End Get
        End Property

        Public ReadOnly Property MountPoint As String
            Get
                Return _root.FullName
            End Get
        End Property

        Public ReadOnly Property USBPaths As String()
            Get
                Return New String() {_root.FullName}
            End Get
        End Property

        Public ReadOnly Property Folders As Folder()
            Get
                Return _root.GetDirectories().Select(Function(d) New Folder(d)).ToArray()
            End Get
        End Property

        Public Function IsFATXDrive() As Boolean
            Return _root.Exists
        End Function

        Public Sub Close()
        End Sub
    End Class

    Public NotInheritable Class Folder
        Private ReadOnly _dir As DirectoryInfo

        Friend Sub New(ByVal dir As DirectoryInfo)
            _dir = dir
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _dir.Name
            End Get
        End Property

        Public ReadOnly Property Folders As Folder()
            Get
                Return _dir.GetDirectories().Select(Function(d) New Folder(d)).ToArray()
            End Get
        End Property

        Public ReadOnly Property Files As File()
            Get
                Return _dir.GetFiles().Select(Function(f) New File(f)).ToArray()
            End Get
        End Property

        ''' <summary>The file of that name (any case), or Nothing.</summary>
        Public Function File(ByVal name As String) As File
            Return Files.FirstOrDefault(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function GetFile(ByVal name As String) As File
            Return File(name)
        End Function

        ''' <summary>Copies a local file into this folder under its own name.</summary>
        Public Function CreateNewFile(ByVal localPath As String) As Structs.WriteResult
            IO.File.Copy(localPath, Path.Combine(_dir.FullName, Path.GetFileName(localPath)), True)
            Return New Structs.WriteResult With {.Written = True}
        End Function
    End Class

    Public NotInheritable Class File
        Private _file As FileInfo

        Friend Sub New(ByVal file As FileInfo)
            _file = file
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _file.Name
            End Get
        End Property

        ''' <summary>Copies the file out to a local path, replacing what is there.</summary>
        Public Sub Extract(ByVal destination As String)
            _file.CopyTo(destination, True)
        End Sub

        Public Sub Delete()
            _file.Delete()
        End Sub

        Public Sub Rename(ByVal newName As String)
            Dim target As String = Path.Combine(_file.DirectoryName, newName)
            _file.MoveTo(target)
            _file = New FileInfo(target)
        End Sub
    End Class

End Namespace

Namespace CLKsFATXLib.Structs
    Public Structure WriteResult
        Public Written As Boolean
    End Structure
End Namespace
