Option Strict Off
Option Explicit On
Partial Public Class frmNameAirports

	Public Sub New(ByRef obTraffic As clsTraffic)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		pobTraffic = obTraffic

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private pobTraffic As clsTraffic = Nothing

	Private Sub frmNameAirports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim oAirport As clsAirport = Nothing
		For Each oAirport In pobTraffic.Airports
			cboSource.Items.Add(oAirport.ICAOCode)
			cboDestination.Items.Add(oAirport.ICAOCode)
		Next
		' OK stays disabled until both codes are chosen.
		Change(sender, e)
	End Sub

	''' <summary>
	''' The ICAO code to replace.
	''' </summary>
	Public ReadOnly Property Source() As String
		Get
			Return cboSource.Text
		End Get
	End Property

	''' <summary>
	''' The ICAO code that replaces Source.
	''' </summary>
	Public ReadOnly Property Destination() As String
		Get
			Return cboDestination.Text
		End Get
	End Property

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		DialogResult = Windows.Forms.DialogResult.OK
		Close()
	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		DialogResult = Windows.Forms.DialogResult.Cancel
		Close()
	End Sub

	Private Sub Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource.SelectedIndexChanged, cboDestination.SelectedIndexChanged
		cmdOK.Enabled = cboSource.SelectedIndex > -1 And cboDestination.SelectedIndex > -1
	End Sub
End Class
