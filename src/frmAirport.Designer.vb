Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAirport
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
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtICAO As System.Windows.Forms.TextBox
	Friend WithEvents txtAirportName As System.Windows.Forms.TextBox
	Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
	Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
	Friend WithEvents txtElevation As System.Windows.Forms.TextBox
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtICAO = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtAirportName = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtLatitude = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.txtLongitude = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtElevation = New System.Windows.Forms.TextBox
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(60, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "ICAO Code:"
		'
		'txtICAO
		'
		Me.txtICAO.Location = New System.Drawing.Point(96, 5)
		Me.txtICAO.Name = "txtICAO"
		Me.txtICAO.Size = New System.Drawing.Size(64, 20)
		Me.txtICAO.TabIndex = 1
		Me.txtICAO.Text = ""
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(8, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(40, 13)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Airport:"
		'
		'txtAirportName
		'
		Me.txtAirportName.Location = New System.Drawing.Point(96, 29)
		Me.txtAirportName.Name = "txtAirportName"
		Me.txtAirportName.ReadOnly = True
		Me.txtAirportName.Size = New System.Drawing.Size(224, 20)
		Me.txtAirportName.TabIndex = 3
		Me.txtAirportName.TabStop = False
		Me.txtAirportName.Text = ""
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(8, 56)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(48, 13)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Latitude:"
		'
		'txtLatitude
		'
		Me.txtLatitude.Location = New System.Drawing.Point(96, 53)
		Me.txtLatitude.Name = "txtLatitude"
		Me.txtLatitude.Size = New System.Drawing.Size(120, 20)
		Me.txtLatitude.TabIndex = 5
		Me.txtLatitude.Text = ""
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(8, 80)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(57, 13)
		Me.Label4.TabIndex = 6
		Me.Label4.Text = "Longitude:"
		'
		'txtLongitude
		'
		Me.txtLongitude.Location = New System.Drawing.Point(96, 77)
		Me.txtLongitude.Name = "txtLongitude"
		Me.txtLongitude.Size = New System.Drawing.Size(120, 20)
		Me.txtLongitude.TabIndex = 7
		Me.txtLongitude.Text = ""
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(8, 104)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(54, 13)
		Me.Label5.TabIndex = 8
		Me.Label5.Text = "Elevation:"
		'
		'txtElevation
		'
		Me.txtElevation.Location = New System.Drawing.Point(96, 101)
		Me.txtElevation.Name = "txtElevation"
		Me.txtElevation.Size = New System.Drawing.Size(64, 20)
		Me.txtElevation.TabIndex = 9
		Me.txtElevation.Text = "0"
		Me.txtElevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdSave
		'
		Me.cmdSave.Location = New System.Drawing.Point(136, 132)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(88, 24)
		Me.cmdSave.TabIndex = 10
		Me.cmdSave.Text = "&Save"
		'
		'cmdCancel
		'
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Location = New System.Drawing.Point(232, 132)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
		Me.cmdCancel.TabIndex = 11
		Me.cmdCancel.Text = "Cancel"
		'
		'frmAirport
		'
		Me.AcceptButton = Me.cmdSave
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(330, 163)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdSave, Me.txtElevation, Me.Label5, Me.txtLongitude, Me.Label4, Me.txtLatitude, Me.Label3, Me.txtAirportName, Me.Label2, Me.txtICAO, Me.Label1})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAirport"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Edit Airport"
		Me.ResumeLayout(False)

	End Sub

End Class
