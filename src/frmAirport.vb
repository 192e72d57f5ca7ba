Option Strict Off
Option Explicit On
Partial Public Class frmAirport

	Private pobAirport As clsAirport = Nothing
	Private ptxICAOFileText As String = ""

	Private Sub frmAirport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Runs the check once so Save starts disabled while the code is empty.
		Change(sender, e)
	End Sub

	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

		' With no airport set, Save creates a new entry that looks its name up in the ICAO text;
		' otherwise the assigned object is edited in place and uses its own ICAO text.
		If pobAirport Is Nothing Then
			pobAirport = New clsAirport(ptxICAOFileText)
		End If

		' Setting the code also sets the airport name.
		pobAirport.ICAOCode = txtICAO.Text
		pobAirport.Latitude = txtLatitude.Text
		pobAirport.Longitude = txtLongitude.Text
		pobAirport.Elevation = CInt(txtElevation.Text)
		DialogResult = Windows.Forms.DialogResult.OK
		Close()
	End Sub

	Public WriteOnly Property ICAOFileText() As String
		Set(ByVal Value As String)
			ptxICAOFileText = Value
		End Set
	End Property

	Public Property Airport() As clsAirport
		Get
			Return pobAirport
		End Get
		Set(ByVal ob As clsAirport)
			pobAirport = ob

			txtICAO.Text = pobAirport.ICAOCode
			txtAirportName.Text = pobAirport.AirportName
			txtLatitude.Text = pobAirport.Latitude
			txtLongitude.Text = pobAirport.Longitude
			txtElevation.Text = pobAirport.Elevation.ToString
		End Set
	End Property

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		DialogResult = Windows.Forms.DialogResult.Cancel
		Close()
	End Sub

	Private Sub Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtICAO.TextChanged, txtElevation.TextChanged
		Dim bolValid As Boolean = txtICAO.Text().Length > 0

		If bolValid = True Then
			bolValid = [IsNumeric](txtElevation.Text)
		End If

		cmdSave.Enabled = bolValid

	End Sub
End Class
