<Global.CodeArchitects.VB6Library.VB6ObjectAttribute("ralmeBex.mrqMarquee"), _
 Global.System.ComponentModel.ToolboxItem(True), _
 Global.System.Runtime.InteropServices.ProgId("ralmeBex.mrqMarquee")> _
Partial Class mrqMarquee
	Inherits CodeArchitects.VB6Library.VB6UserControl

	Private WithEvents panMarquee As Eagle.Components.MarqueeControl

	Shared Sub New()
		VisualBasic6_Support.EnsureVB6LibraryInitialization()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		InitializeComponents()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub InitializeComponents()
		ObjectIsInitializing = True
		InitializeComponent()
		ObjectIsInitializing = False
	End Sub

	'Control is overriding Dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by control designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the control designer
	'It can be modified using the control designer.  Do not modify it
	'using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.panMarquee = New Eagle.Components.MarqueeControl()
		Me.SuspendLayout()
		'
		'panMarquee
		'
		Me.panMarquee.Name = "panMarquee"
		Me.panMarquee.Size = New System.Drawing.Size(97, 33)
		Me.panMarquee.Location = New System.Drawing.Point(8, 8)
		Me.panMarquee.TabIndex = 0
		Me.panMarquee.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.panMarquee.BackColor = System.Drawing.SystemColors.Control
		Me.panMarquee.ForeColor = System.Drawing.SystemColors.ControlText
		'
		'mrqMarquee
		'
		Me.Name = "mrqMarquee"
		Me.Location = New System.Drawing.Point(0, 0)
		Me.ClientSize = New System.Drawing.Size(114, 48)
		Me.Controls.Add(Me.panMarquee)
		Me.ResumeLayout(False)

		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.PerformLayout()

	End Sub

End Class
