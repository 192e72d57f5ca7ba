Option Strict Off
Option Explicit On
Partial Public Class frmSelectAirPort

	Public Sub New(ByRef obTraffic As clsTraffic)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		pobTraffic = obTraffic

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Stays Nothing unless OK is clicked, so AirportItem returns Nothing after Cancel or when the
	''' window is closed another way.
	''' </summary>
	Private pobAirport As clsAirport = Nothing
	Private pobTraffic As clsTraffic = Nothing

	Private Sub frmSelectAirPort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim oAirport As clsAirport = Nothing
		For Each oAirport In pobTraffic.Airports
			' Each row carries its clsAirport in Tag, which cmdOK_Click reads back. Rows keep the
			' order of pobTraffic.Airports, with the ICAO code in column 0 and the short name in
			' column 1.
			With lvwAirports.Items.Add(oAirport.ICAOCode)
				.SubItems.Add(oAirport.ShortAirportName)
				.Tag = oAirport
			End With
		Next
		' OK stays disabled until a row is selected.
		Change(sender, e)
	End Sub

	Public ReadOnly Property AirportItem() As clsAirport
		Get
			Return pobAirport
		End Get
	End Property

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		' OK is enabled only while Change sees a selected row, so index 0 exists; if several rows
		' are selected, the first one is taken.
		pobAirport = CType(lvwAirports.SelectedItems(0).Tag, clsAirport)
		DialogResult = Windows.Forms.DialogResult.OK
		Close()
	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		DialogResult = Windows.Forms.DialogResult.Cancel
		Close()
	End Sub

	Private Sub Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAirports.SelectedIndexChanged
		cmdOK.Enabled = lvwAirports.SelectedItems.Count > 0
	End Sub

	Private Sub lvwAirports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAirports.DoubleClick
		' The Enabled check keeps a double click with no row selected from reaching
		' SelectedItems(0).
		If cmdOK.Enabled = True Then cmdOK_Click(sender, e)
	End Sub
End Class
