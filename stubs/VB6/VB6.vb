' Stand-in for Microsoft.VisualBasic.Compatibility.VB6: the VB6 drive, folder and file list boxes and the
' helpers the forms call, with their VB6 meaning.
Imports System.IO

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        Public Function GetItemString(ByVal LB As ListBox, ByVal Index As Integer) As String
            Return LB.GetItemText(LB.Items(Index))
        End Function

        ''' <summary>Twips to pixels at the screen's vertical resolution (1440 twips an inch).</summary>
        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Using g = Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return Y * g.DpiY / 1440
            End Using
        End Function
    End Module

    ''' <summary>Lists the drives; Drive is the chosen one.</summary>
    Public Class DriveListBox
        Inherits ComboBox
        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.AddRange(Environment.GetLogicalDrives())
            Drive = Path.GetPathRoot(Directory.GetCurrentDirectory())
        End Sub
        Public Property Drive As String
            Get
                Return CStr(SelectedItem)
            End Get
            Set(ByVal value As String)
                Dim index As Integer = FindStringExact(value)
                If index < 0 Then Throw New IOException("Device unavailable: " & value)
                SelectedIndex = index
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Lists the folders above Path and the folders in it. Setting Path lists it and raises Change; a double
    ''' click opens the folder clicked.
    ''' </summary>
    Public Class DirListBox
        Inherits ListBox
        Private CurrentPath As String
        Public Event Change As EventHandler
        Public Sub New()
            Path = Directory.GetCurrentDirectory()
        End Sub
        Public Property Path As String
            Get
                Return CurrentPath
            End Get
            Set(ByVal value As String)
                Dim folder As New DirectoryInfo(value.Replace("\"c, IO.Path.DirectorySeparatorChar))
                If Not folder.Exists Then Throw New DirectoryNotFoundException("Path not found: " & value)
                Dim changed As Boolean = folder.FullName <> CurrentPath
                CurrentPath = folder.FullName
                Items.Clear()
                Dim above = folder
                Do Until above Is Nothing
                    ' Each item is a full path, whereas VB6's DirListBox shows each folder by its
                    ' name alone.
                    Items.Insert(0, above.FullName)
                    above = above.Parent
                Loop
                For Each subfolder In folder.GetDirectories().OrderBy(Function(d) d.Name)
                    Items.Add(subfolder.FullName)
                Next
                If changed Then RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property
        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If SelectedIndex >= 0 Then Path = CStr(SelectedItem)
            MyBase.OnDoubleClick(e)
        End Sub
    End Class

    ''' <summary>Lists the files of Path that fit Pattern (patterns split by ";"); FileName is the chosen one.</summary>
    Public Class FileListBox
        Inherits ListBox
        Private FolderPath As String = Directory.GetCurrentDirectory()
        Private FilePattern As String = "*.*"
        Public Property Archive As Boolean = True
        Public Property Hidden As Boolean
        Public Property Normal As Boolean = True
        Public Property [ReadOnly] As Boolean = True
        Public Property System As Boolean
        Public Property Path As String
            Get
                Return FolderPath
            End Get
            Set(ByVal value As String)
                Dim folder As New DirectoryInfo(value.Replace("\"c, IO.Path.DirectorySeparatorChar))
                If Not folder.Exists Then Throw New DirectoryNotFoundException("Path not found: " & value)
                FolderPath = folder.FullName
                Refresh()
            End Set
        End Property
        Public Property Pattern As String
            Get
                Return FilePattern
            End Get
            Set(ByVal value As String)
                FilePattern = value
                Refresh()
            End Set
        End Property
        Public ReadOnly Property FileName As String
            Get
                Return If(SelectedIndex < 0, "", CStr(SelectedItem))
            End Get
        End Property
        ''' <summary>Lists the files again.</summary>
        Public Shadows Sub Refresh()
            Items.Clear()
            ' Archive, Hidden, Normal, ReadOnly and System are never consulted, so hidden and
            ' system files are listed too, unlike VB6's FileListBox, which omits them while Hidden
            ' and System are False.
            Dim names = FilePattern.Split(";"c).SelectMany(Function(p) Directory.GetFiles(FolderPath, p.Trim())).Select(Function(f) IO.Path.GetFileName(f))
            Items.AddRange(names.Distinct().OrderBy(Function(n) n, StringComparer.OrdinalIgnoreCase).ToArray())
            MyBase.Refresh()
        End Sub
    End Class
End Namespace
