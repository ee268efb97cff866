' Stand-in for the Scripting runtime's FileSystemObject (ProgId Scripting.FileSystemObject), on System.IO.
' CreateObject finds it by its ProgId.
Imports System.IO

Namespace Scripting

    <Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return File.Exists(Native(FileSpec))
        End Function
        Public Function FolderExists(ByVal FolderSpec As String) As Boolean
            Return Directory.Exists(Native(FolderSpec))
        End Function
        ''' <summary>
        ''' Unlike the Scripting runtime's DeleteFile, which raises file-not-found for a missing
        ''' file and expands wildcards, this stub uses File.Delete, which silently ignores a missing
        ''' file and takes the name literally.
        ''' </summary>
        Public Sub DeleteFile(ByVal FileSpec As String)
            File.Delete(Native(FileSpec))
        End Sub
        ''' <summary>
        ''' The Scripting runtime's GetFolder raises path-not-found for a missing folder; here the
        ''' DirectoryInfo is built without any check, so the error only comes when Files is read.
        ''' </summary>
        Public Function GetFolder(ByVal FolderPath As String) As Folder
            Return New Folder(New DirectoryInfo(Native(FolderPath)))
        End Function
        ''' <summary>IOMode 1 reads, 2 writes, 8 appends; Create makes a missing file for writing or appending.</summary>
        Public Function OpenTextFile(ByVal FileName As String, Optional ByVal IOMode As Integer = 1, Optional ByVal Create As Boolean = False) As TextStream
            FileName = Native(FileName)
            If IOMode = 1 Then Return New TextStream(New StreamReader(New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
            If Not Create AndAlso Not File.Exists(FileName) Then Throw New FileNotFoundException("File not found", FileName)
            Dim stream As New FileStream(FileName, If(IOMode = 8, FileMode.Append, FileMode.Create), FileAccess.Write, FileShare.ReadWrite)
            Return New TextStream(New StreamWriter(stream) With {.AutoFlush = True})
        End Function
        Private Shared Function Native(ByVal path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
    End Class

    Public Class Folder
        Private ReadOnly Info As DirectoryInfo
        Friend Sub New(ByVal info As DirectoryInfo)
            Me.Info = info
        End Sub
        Public ReadOnly Property Files As IEnumerable(Of FileItem)
            Get
                Return Info.GetFiles().Select(Function(f) New FileItem With {.Name = f.Name})
            End Get
        End Property
    End Class

    Public Class FileItem
        Public Property Name As String
    End Class

    ''' <summary>A text file open for reading, or for writing with each write reaching the file at once.</summary>
    Public Class TextStream
        Private ReadOnly Reader As StreamReader
        Private ReadOnly Writer As StreamWriter
        Friend Sub New(ByVal reader As StreamReader)
            Me.Reader = reader
        End Sub
        Friend Sub New(ByVal writer As StreamWriter)
            Me.Writer = writer
        End Sub
        Public ReadOnly Property AtEndOfStream As Boolean
            Get
                Return Reader.EndOfStream
            End Get
        End Property
        Public Function ReadLine() As String
            If Reader.EndOfStream Then Throw New EndOfStreamException("Input past end of file")
            Return Reader.ReadLine()
        End Function
        Public Sub Write(ByVal Text As String)
            Writer.Write(Text)
        End Sub
        Public Sub WriteLine(Optional ByVal Text As String = "")
            Writer.Write(Text & vbCrLf)
        End Sub
        Public Sub Close()
            If Reader IsNot Nothing Then Reader.Close()
            If Writer IsNot Nothing Then Writer.Close()
        End Sub
    End Class
End Namespace
