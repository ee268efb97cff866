Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmResources
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents imlClsAddLayer As System.Windows.Forms.ImageList
	Public WithEvents imlClsPT2Matlab As System.Windows.Forms.ImageList
	Public WithEvents imlClsParameters As System.Windows.Forms.ImageList
	Public WithEvents imlClsKnickpoints As System.Windows.Forms.ImageList
	Public WithEvents imlClsNewReferenceConcavity As System.Windows.Forms.ImageList
	Public WithEvents imlClsAddlayer90 As System.Windows.Forms.ImageList
	Public WithEvents imlClsParameters90 As System.Windows.Forms.ImageList
	Public WithEvents imlClsKnickpoints90 As System.Windows.Forms.ImageList
	Public WithEvents imlClsPT2Matlab90 As System.Windows.Forms.ImageList
	Public WithEvents imlClsBatchStreams As System.Windows.Forms.ImageList
	Public WithEvents imlClsBatchStreamsX As System.Windows.Forms.ImageList
	Public WithEvents imlClsHelpPage As System.Windows.Forms.ImageList
	Public WithEvents imlClsMutipleknickpts As System.Windows.Forms.ImageList
	Public WithEvents imlClsBatchKnicks2 As System.Windows.Forms.ImageList
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmResources))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.imlClsAddLayer = New System.Windows.Forms.ImageList()
		Me.imlClsPT2Matlab = New System.Windows.Forms.ImageList()
		Me.imlClsParameters = New System.Windows.Forms.ImageList()
		Me.imlClsKnickpoints = New System.Windows.Forms.ImageList()
		Me.imlClsNewReferenceConcavity = New System.Windows.Forms.ImageList()
		Me.imlClsAddlayer90 = New System.Windows.Forms.ImageList()
		Me.imlClsParameters90 = New System.Windows.Forms.ImageList()
		Me.imlClsKnickpoints90 = New System.Windows.Forms.ImageList()
		Me.imlClsPT2Matlab90 = New System.Windows.Forms.ImageList()
		Me.imlClsBatchStreams = New System.Windows.Forms.ImageList()
		Me.imlClsBatchStreamsX = New System.Windows.Forms.ImageList()
		Me.imlClsHelpPage = New System.Windows.Forms.ImageList()
		Me.imlClsMutipleknickpts = New System.Windows.Forms.ImageList()
		Me.imlClsBatchKnicks2 = New System.Windows.Forms.ImageList()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.Text = "Form1"
		Me.ClientSize = New System.Drawing.Size(312, 213)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmResources"
		Me.imlClsAddLayer.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlClsAddLayer.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsAddLayer.ImageStream = CType(resources.GetObject("imlClsAddLayer.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsAddLayer.Images.SetKeyName(0, "Bitmap")
		Me.imlClsPT2Matlab.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlClsPT2Matlab.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsPT2Matlab.ImageStream = CType(resources.GetObject("imlClsPT2Matlab.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsPT2Matlab.Images.SetKeyName(0, "Bitmap")
		Me.imlClsPT2Matlab.Images.SetKeyName(1, "InActive")
		Me.imlClsPT2Matlab.Images.SetKeyName(2, "Active")
		Me.imlClsParameters.ImageSize = New System.Drawing.Size(32, 32)
		Me.imlClsParameters.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsParameters.ImageStream = CType(resources.GetObject("imlClsParameters.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsParameters.Images.SetKeyName(0, "Bitmap")
		Me.imlClsKnickpoints.ImageSize = New System.Drawing.Size(32, 32)
		Me.imlClsKnickpoints.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsKnickpoints.ImageStream = CType(resources.GetObject("imlClsKnickpoints.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsKnickpoints.Images.SetKeyName(0, "Bitmap")
		Me.imlClsNewReferenceConcavity.ImageSize = New System.Drawing.Size(88, 88)
		Me.imlClsNewReferenceConcavity.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsNewReferenceConcavity.ImageStream = CType(resources.GetObject("imlClsNewReferenceConcavity.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsNewReferenceConcavity.Images.SetKeyName(0, "Bitmap")
		Me.imlClsAddlayer90.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlClsAddlayer90.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsAddlayer90.ImageStream = CType(resources.GetObject("imlClsAddlayer90.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsAddlayer90.Images.SetKeyName(0, "Bitmap")
		Me.imlClsParameters90.ImageSize = New System.Drawing.Size(32, 32)
		Me.imlClsParameters90.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsParameters90.ImageStream = CType(resources.GetObject("imlClsParameters90.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsParameters90.Images.SetKeyName(0, "Bitmap")
		Me.imlClsKnickpoints90.ImageSize = New System.Drawing.Size(32, 32)
		Me.imlClsKnickpoints90.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsKnickpoints90.ImageStream = CType(resources.GetObject("imlClsKnickpoints90.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsKnickpoints90.Images.SetKeyName(0, "Bitmap")
		Me.imlClsPT2Matlab90.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlClsPT2Matlab90.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsPT2Matlab90.ImageStream = CType(resources.GetObject("imlClsPT2Matlab90.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsPT2Matlab90.Images.SetKeyName(0, "Bitmap")
		Me.imlClsPT2Matlab90.Images.SetKeyName(1, "InActive")
		Me.imlClsPT2Matlab90.Images.SetKeyName(2, "Active")
		Me.imlClsBatchStreams.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlClsBatchStreams.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsBatchStreams.ImageStream = CType(resources.GetObject("imlClsBatchStreams.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsBatchStreams.Images.SetKeyName(0, "Bitmap")
		Me.imlClsBatchStreamsX.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlClsBatchStreamsX.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsBatchStreamsX.ImageStream = CType(resources.GetObject("imlClsBatchStreamsX.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsBatchStreamsX.Images.SetKeyName(0, "Bitmap")
		Me.imlClsHelpPage.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlClsHelpPage.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsHelpPage.ImageStream = CType(resources.GetObject("imlClsHelpPage.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsHelpPage.Images.SetKeyName(0, "Bitmap")
		Me.imlClsMutipleknickpts.ImageSize = New System.Drawing.Size(160, 160)
		Me.imlClsMutipleknickpts.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsMutipleknickpts.ImageStream = CType(resources.GetObject("imlClsMutipleknickpts.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsMutipleknickpts.Images.SetKeyName(0, "Bitmap")
		Me.imlClsBatchKnicks2.ImageSize = New System.Drawing.Size(32, 32)
		Me.imlClsBatchKnicks2.TransparentColor = System.Drawing.SystemColors.Control
		Me.imlClsBatchKnicks2.ImageStream = CType(resources.GetObject("imlClsBatchKnicks2.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlClsBatchKnicks2.Images.SetKeyName(0, "Bitmap")
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
