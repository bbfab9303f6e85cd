' Stand-in for My.Computer.FileSystem: Mono's VB runtime throws DirectoryNotFoundException from
' DeleteFile(file, UIOption, RecycleOption). This FileSystem forwards the members the program
' calls to Microsoft.VisualBasic.FileIO.FileSystem, except DeleteFile, which deletes the file.
Imports Microsoft.VisualBasic.FileIO

Namespace My

    Partial Class MyComputer
        Private ReadOnly fileSystemValue As New ProgramFileSystem

        Public Shadows ReadOnly Property FileSystem As ProgramFileSystem
            Get
                Return fileSystemValue
            End Get
        End Property
    End Class

    Friend Class ProgramFileSystem
        Public Function FileExists(file As String) As Boolean
            Return FileIO.FileSystem.FileExists(file)
        End Function

        Public Function ReadAllText(file As String) As String
            Return FileIO.FileSystem.ReadAllText(file)
        End Function

        Public Sub WriteAllText(file As String, text As String, append As Boolean)
            FileIO.FileSystem.WriteAllText(file, text, append)
        End Sub

        Public Function ReadAllBytes(file As String) As Byte()
            Return FileIO.FileSystem.ReadAllBytes(file)
        End Function

        Public Function GetFileInfo(file As String) As IO.FileInfo
            Return FileIO.FileSystem.GetFileInfo(file)
        End Function

        Public Sub MoveFile(sourceFileName As String, destinationFileName As String)
            FileIO.FileSystem.MoveFile(sourceFileName, destinationFileName)
        End Sub

        ' The file is deleted outright; the dialog and recycle-bin options have no meaning here.
        Public Sub DeleteFile(file As String, showUI As UIOption, recycle As RecycleOption)
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
            IO.File.Delete(file)
        End Sub
    End Class

End Namespace
