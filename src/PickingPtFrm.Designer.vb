<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PickingPtFrm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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
	Public WithEvents savePTquit As System.Windows.Forms.Button
	Public WithEvents savePT As System.Windows.Forms.Button
	Public WithEvents NameOfSegment As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.savePTquit = New System.Windows.Forms.Button
        Me.savePT = New System.Windows.Forms.Button
        Me.NameOfSegment = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'savePTquit
        '
        Me.savePTquit.BackColor = System.Drawing.SystemColors.Control
        Me.savePTquit.Cursor = System.Windows.Forms.Cursors.Default
        Me.savePTquit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.savePTquit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.savePTquit.Location = New System.Drawing.Point(8, 128)
        Me.savePTquit.Name = "savePTquit"
        Me.savePTquit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.savePTquit.Size = New System.Drawing.Size(209, 33)
        Me.savePTquit.TabIndex = 3
        Me.savePTquit.Text = "Submit name and close file"
        Me.savePTquit.UseVisualStyleBackColor = False
        '
        'savePT
        '
        Me.savePT.BackColor = System.Drawing.SystemColors.Control
        Me.savePT.Cursor = System.Windows.Forms.Cursors.Default
        Me.savePT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.savePT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.savePT.Location = New System.Drawing.Point(8, 72)
        Me.savePT.Name = "savePT"
        Me.savePT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.savePT.Size = New System.Drawing.Size(209, 33)
        Me.savePT.TabIndex = 2
        Me.savePT.Text = "Submit name"
        Me.savePT.UseVisualStyleBackColor = False
        '
        'NameOfSegment
        '
        Me.NameOfSegment.AcceptsReturn = True
        Me.NameOfSegment.BackColor = System.Drawing.SystemColors.Window
        Me.NameOfSegment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NameOfSegment.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameOfSegment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NameOfSegment.Location = New System.Drawing.Point(80, 24)
        Me.NameOfSegment.MaxLength = 0
        Me.NameOfSegment.Name = "NameOfSegment"
        Me.NameOfSegment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NameOfSegment.Size = New System.Drawing.Size(113, 25)
        Me.NameOfSegment.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(57, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Stream name"
        '
        'PickingPtFrm
        '
        Me.AcceptButton = Me.savePT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(227, 194)
        Me.Controls.Add(Me.savePTquit)
        Me.Controls.Add(Me.savePT)
        Me.Controls.Add(Me.NameOfSegment)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "PickingPtFrm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Name of stream segment"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
