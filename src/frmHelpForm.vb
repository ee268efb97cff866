Option Strict Off
Option Explicit On

''' <summary>
''' This is a static help form. All its text and layout are set in the designer file.
''' </summary>
Friend Class frmHelpForm
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
End Class
