Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAircraft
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
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
	Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
	Friend WithEvents Button2 As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtSpeed = New System.Windows.Forms.TextBox
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.ComboBox1 = New System.Windows.Forms.ComboBox
		Me.Button2 = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(68, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Aircraft Title:"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(8, 32)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(79, 13)
		Me.Label5.TabIndex = 2
		Me.Label5.Text = "Aircraft Speed:"
		'
		'txtSpeed
		'
		Me.txtSpeed.Location = New System.Drawing.Point(96, 32)
		Me.txtSpeed.Name = "txtSpeed"
		Me.txtSpeed.Size = New System.Drawing.Size(96, 20)
		Me.txtSpeed.TabIndex = 3
		Me.txtSpeed.Text = "0"
		Me.txtSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdSave
		'
		Me.cmdSave.Location = New System.Drawing.Point(96, 64)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(88, 24)
		Me.cmdSave.TabIndex = 5
		Me.cmdSave.Text = "&Save"
		'
		'cmdCancel
		'
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Location = New System.Drawing.Point(192, 64)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "Cancel"
		'
		'ComboBox1
		'
		Me.ComboBox1.Location = New System.Drawing.Point(96, 5)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.Size = New System.Drawing.Size(184, 21)
		Me.ComboBox1.Sorted = True
		Me.ComboBox1.TabIndex = 1
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(205, 32)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(74, 21)
		Me.Button2.TabIndex = 4
		Me.Button2.Text = "Get Speed"
		'
		'frmAircraft
		'
		Me.AcceptButton = Me.cmdSave
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(290, 95)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button2, Me.ComboBox1, Me.cmdCancel, Me.cmdSave, Me.txtSpeed, Me.Label5, Me.Label1})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAircraft"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Edit Aircraft"
		Me.ResumeLayout(False)

	End Sub

End Class
