' A Windows form whose constructor only runs InitializeComponent to build its controls.
Option Strict Off
Option Explicit On

Partial Public Class frmResources
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		InitializeComponent()
	End Sub
End Class
