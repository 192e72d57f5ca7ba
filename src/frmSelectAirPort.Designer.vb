Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectAirPort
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
	Friend WithEvents lvwAirports As System.Windows.Forms.ListView
	Friend WithEvents ICAO As System.Windows.Forms.ColumnHeader
	Friend WithEvents Airport As System.Windows.Forms.ColumnHeader
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lvwAirports = New System.Windows.Forms.ListView
		Me.ICAO = New System.Windows.Forms.ColumnHeader
		Me.Airport = New System.Windows.Forms.ColumnHeader
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'lvwAirports
		'
		Me.lvwAirports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ICAO, Me.Airport})
		Me.lvwAirports.FullRowSelect = True
		Me.lvwAirports.GridLines = True
		Me.lvwAirports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvwAirports.HideSelection = False
		Me.lvwAirports.Location = New System.Drawing.Point(8, 8)
		Me.lvwAirports.MultiSelect = False
		Me.lvwAirports.Name = "lvwAirports"
		Me.lvwAirports.Size = New System.Drawing.Size(272, 280)
		Me.lvwAirports.TabIndex = 0
		Me.lvwAirports.View = System.Windows.Forms.View.Details
		'
		'ICAO
		'
		Me.ICAO.Text = "ICAO"
		Me.ICAO.Width = 48
		'
		'Airport
		'
		Me.Airport.Text = "Airport"
		Me.Airport.Width = 200
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(96, 296)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(88, 24)
		Me.cmdOK.TabIndex = 1
		Me.cmdOK.Text = "&OK"
		'
		'cmdCancel
		'
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Location = New System.Drawing.Point(192, 296)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(88, 24)
		Me.cmdCancel.TabIndex = 2
		Me.cmdCancel.Text = "Cancel"
		'
		'frmSelectAirPort
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(290, 327)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOK, Me.lvwAirports})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSelectAirPort"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Select Airport"
		Me.ResumeLayout(False)

	End Sub

End Class
