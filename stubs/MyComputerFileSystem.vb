' Stand-in for the run-time's My.Computer.FileSystem, compiled into the program. Under Mono
' (MONO_IOMAP=all) FileExists and DirectoryExists answer False for an existing relative backslash
' path, and GetFiles returns absolute paths with '/'. These answer as Windows does, looking the
' path up with the platform's separator; the other members the program uses pass straight to the
' run-time.
Imports System.Collections.ObjectModel

Namespace My

    Partial Friend Class MyComputer
        Private filesystemstandin As New FileSystemStandIn
        Public Shadows ReadOnly Property FileSystem() As FileSystemStandIn
            Get
                Return filesystemstandin
            End Get
        End Property
    End Class

    Friend Class FileSystemStandIn

        Public Function FileExists(ByVal file As String) As Boolean
            Return System.IO.File.Exists(file.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
        End Function

        Public Function DirectoryExists(ByVal directory As String) As Boolean
            Return System.IO.Directory.Exists(directory.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
        End Function

        Public Function GetFiles(ByVal directory As String) As ReadOnlyCollection(Of String)
            Dim names As New List(Of String)
            For Each name As String In System.IO.Directory.GetFiles(directory.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
                names.Add(directory & "\" & System.IO.Path.GetFileName(name))
            Next
            names.Sort()
            Return names.AsReadOnly
        End Function

        Public Sub CreateDirectory(ByVal directory As String)
            FileIO.FileSystem.CreateDirectory(directory)
        End Sub

        Public Sub DeleteFile(ByVal file As String)
            FileIO.FileSystem.DeleteFile(file)
        End Sub

        Public Function ReadAllText(ByVal file As String) As String
            Return FileIO.FileSystem.ReadAllText(file)
        End Function

        Public Sub WriteAllText(ByVal file As String, ByVal text As String, ByVal append As Boolean)
            FileIO.FileSystem.WriteAllText(file, text, append)
        End Sub

    End Class

End Namespace
