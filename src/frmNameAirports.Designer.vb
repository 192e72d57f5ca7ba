Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNameAirports
    Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cboSource As System.Windows.Forms.ComboBox
	Friend WithEvents cboDestination As System.Windows.Forms.ComboBox
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.cboSource = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cboDestination = New System.Windows.Forms.ComboBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(70, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Rename Airport:"
		'
		'cboSource
		'
		Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSource.Location = New System.Drawing.Point(96, 5)
		Me.cboSource.Name = "cboSource"
		Me.cboSource.Size = New System.Drawing.Size(88, 21)
		Me.cboSource.Sorted = True
		Me.cboSource.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(8, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(20, 13)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "to:"
		'
		'cboDestination
		'
		Me.cboDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDestination.Location = New System.Drawing.Point(96, 29)
		Me.cboDestination.Name = "cboDestination"
		Me.cboDestination.Size = New System.Drawing.Size(88, 21)
		Me.cboDestination.Sorted = True
		Me.cboDestination.TabIndex = 3
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(8, 64)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(88, 24)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Text = "&OK"
		'
		'cmdCancel
		'
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Location = New System.Drawing.Point(104, 64)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "Cancel"
		'
		'frmNameAirports
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(200, 95)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOK, Me.cboDestination, Me.Label2, Me.cboSource, Me.Label1})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNameAirports"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Rename Airport in Flightplans"
		Me.ResumeLayout(False)

	End Sub

End Class
