' Writes a picked map point and a user-entered stream name as one text record to two shared
' writers, theFile and theProjectFile, which are opened and owned elsewhere. Each record is row,
' column, X, Y and name, separated by single spaces and ended by a line break. Save leaves both
' writers open for further points, while save-and-quit also closes them. Both buttons hide the
' form instead of closing it.
Option Explicit On

Partial Public Class PickingPtFrm
	Inherits System.Windows.Forms.Form
	Private Const c_sModuleFileName As String = "C:\DANIELprofiler\PickingPtFrm.frm"
	
   Private m_ParentHWND As Integer

  '__________________________________________________________________
    Private Sub savePT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles savePT.Click
        Try

            ' With an empty name nothing is written and the form stays visible.
            If NameOfSegment.Text = "" Then
                MsgBox("Please enter a stream name", MsgBoxStyle.Exclamation, "Warning, no name entered")
            Else
                ' Creates the shared ParameterFrm instance if it does not exist yet, but this
                ' handler does not show it.
                If formParameterFrm Is Nothing Then
                    formParameterFrm = New ParameterFrm
                End If

                ' For example, row 12, column 7 and point (340, 215) named Main become the line
                ' "12 7 340 215 Main" in both files.
                theFile.Write(theRowFromPoint)
                theFile.Write(" ")
                theFile.Write(theColFromPoint)
                theFile.Write(" ")

                theFile.Write(PickedPoint.X)
                theFile.Write(" ")
                theFile.Write(PickedPoint.Y)
                theFile.Write(" ")

                theProjectFile.Write(theRowFromPoint)
                theProjectFile.Write(" ")
                theProjectFile.Write(theColFromPoint)
                theProjectFile.Write(" ")

                theProjectFile.Write(PickedPoint.X)
                theProjectFile.Write(" ")
                theProjectFile.Write(PickedPoint.Y)
                theProjectFile.Write(" ")

                theFile.Write(NameOfSegment.Text)

                ' The empty WriteLine only ends the record, so the next save starts a new line.
                theFile.Writeline("")

                theProjectFile.Write(NameOfSegment.Text)

                theProjectFile.Writeline("")

                ' Hiding keeps this instance alive.
                Me.Hide()

            End If

        Catch ex As Exception
            ' Any writes made before the exception remain in the files.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try
    End Sub
    '_______________________________________
    Private Sub savePTquit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles savePTquit.Click
        Try

            If NameOfSegment.Text = "" Then
                MsgBox("Please enter a stream name", MsgBoxStyle.Exclamation, "Warning, no name entered")
            Else

                theFile.Write(theRowFromPoint)
                theFile.Write(" ")
                theFile.Write(theColFromPoint)
                theFile.Write(" ")

                theFile.Write(PickedPoint.X)
                theFile.Write(" ")
                theFile.Write(PickedPoint.Y)
                theFile.Write(" ")

                theProjectFile.Write(theRowFromPoint)
                theProjectFile.Write(" ")
                theProjectFile.Write(theColFromPoint)
                theProjectFile.Write(" ")

                theProjectFile.Write(PickedPoint.X)
                theProjectFile.Write(" ")
                theProjectFile.Write(PickedPoint.Y)
                theProjectFile.Write(" ")

                theFile.Write(NameOfSegment.Text)
                theFile.Writeline("")

                ' The record is completed before closing, so no partial line is left in this file.
                theFile.Close()


                theProjectFile.Write(NameOfSegment.Text)
                theProjectFile.Writeline("")

                theProjectFile.Close()
                ' Only theFile is set to Nothing, and theProjectFile keeps its closed writer.
                theFile = Nothing
                Me.Hide()
            End If


        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Underlying code error")
        End Try

    End Sub

    '________________________________________
    Private Sub PickingPtFrm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Clears the shared reference so that the next request creates a new form.
        formPickingPtFrm.Close()
        formPickingPtFrm = Nothing
    End Sub


    Private Sub PickingPtFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
