' Lets the user enter a new reference concavity and pick a shapefile through linked drive,
' folder-text, directory and file list controls. Load seeds those controls from the parameter
' form's current drive and folder. The change handlers keep the folder text, directory list and
' file list pointing at the same path. Command1 checks the concavity text, writes concavity,
' folder and file name to GlobalVars, sets Finished and hides the form.
Option Strict Off
Option Explicit On
Public Class NewRefForm
    Public NewRefConcavity As Double
    Public NewRefFolder As String
    Public NewRefShapefile As String
    ''' <summary>
    ''' Reset to False on each load and set True only after Command1 has stored the values.
    ''' </summary>
    Public Finished As Boolean
    '
    ' Module level variables
    '
    Private Const c_sModuleFileName As String = "C:\SampleProfiler\NewRefForm.frm"
    Private m_ParentHWND As Integer
    '

    Private Sub ArcMapDirSearch_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapDirSearch.Change
        Dim fs As Object
        Try
            fs = CreateObject("Scripting.FileSystemObject")
            ' The existence test is made on the folder text before it is overwritten; when that
            ' text names no existing folder, the directory change is not mirrored.
            If fs.folderexists(ArcMapFolder.Text) Then
                ' Writing the text fires ArcMapFolder_TextChanged, which sets the directory list
                ' back to this same path.
                ArcMapFolder.Text = ArcMapDirSearch.Path
                File1.Path = ArcMapFolder.Text
            Else
                Exit Sub
            End If
        Catch ex As Exception

            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub


    Private Sub ArcMapFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ArcMapFolder.TextChanged
        Try
            If CreateObject("Scripting.FileSystemObject").FolderExists(ArcMapFolder.Text) Then ArcMapDirSearch.Path = ArcMapFolder.Text
        Catch ex As Exception

            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Try
            ' Only empty text is refused here; text such as "abc" makes CDbl raise an error, which
            ' the catch shows while Finished stays False and the form stays open.
            If NewRefConcav.Text = "" Then
                MsgBox("Please enter a new reference concavity", MsgBoxStyle.Information, "Warning")
                Exit Sub
            End If
            GlobalVars.NewRefConcavity = CDbl(NewRefConcav.Text)
            GlobalVars.NewRefFolder = ArcMapFolder.Text
            GlobalVars.NewRefShapefile = File1.FileName
            Finished = True
            Me.Hide()

        Catch ex As Exception

            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Private Sub Drive1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drive1.SelectedIndexChanged
        Try
            ArcMapDirSearch.Path = Drive1.Drive
            ArcMapFolder.Text = Drive1.Drive
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub

    Private Sub File1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles File1.SelectedIndexChanged

    End Sub

    Private Sub NewRefForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' A parameter form is created when none exists so its drive and folder controls can be
            ' read.
            If (formParameterFrm Is Nothing) Then
                formParameterFrm = New ParameterFrm
            End If
            NewRefConcav.Text = ""
            ' Setting the folder text fires TextChanged, which points the directory list at that
            ' folder when it exists; the parameter form's path is applied after that.
            Drive1.Drive = formParameterFrm.Drive1.Drive
            ArcMapFolder.Text = formParameterFrm.ArcMapFolder.Text
            ArcMapDirSearch.Path = formParameterFrm.ArcMapDirSearch.Path
            File1.Path = ArcMapDirSearch.Path
            File1.Refresh()
            Finished = False
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    Private Sub ArcMapDirSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArcMapDirSearch.SelectedIndexChanged
        ' The file list is pointed at the chosen folder and reloaded; the text update then fires
        ' TextChanged, which reassigns the same path.
        File1.Path = ArcMapDirSearch.Path
        File1.Refresh()
        ArcMapFolder.Text = ArcMapDirSearch.Path
    End Sub
End Class
