' A dialog for creating or editing one aircraft entry belonging to the traffic object passed to
' the constructor. Callers may set Aircraft before showing it to prefill the fields. Save writes
' the quoted title and the speed back, creating a new aircraft if none was set, and closes with
' OK.
Option Strict Off
Option Explicit On
Partial Public Class frmAircraft

	Public Sub New(ByRef obTraffic As clsTraffic)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		pobTraffic = obTraffic

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private pobAircraft As clsAircraft = Nothing
	Private pobTraffic As clsTraffic = Nothing
    Private Sub frmAircraft_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs validation once at load so the Save button matches whatever the fields already
        ' hold.
        Change(sender, e)
        ComboBox1.Items.AddRange(pobTraffic.FSAircrafts)
    End Sub

	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

		If pobAircraft Is Nothing Then
			pobAircraft = New clsAircraft
		End If

		' Quotes are added here and stripped in the Aircraft setter, so the stored title carries
		' them but the combo box shows it bare.
		pobAircraft.Title = """" & ComboBox1.Text() & """"
		pobAircraft.Speed = txtSpeed.Text
		DialogResult = Windows.Forms.DialogResult.OK
		Close()
	End Sub

	Public Property Aircraft() As clsAircraft
		Get
			Return pobAircraft
		End Get
		Set(ByVal ob As clsAircraft)
			pobAircraft = ob

			' The value must not be Nothing, because its Title is read right away.
			ComboBox1.Text = pobAircraft.Title.Replace("""", "")
			txtSpeed.Text = pobAircraft.Speed

		End Set
	End Property

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		DialogResult = Windows.Forms.DialogResult.Cancel
		Close()
	End Sub

	Private Sub Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpeed.TextChanged, ComboBox1.TextChanged
		' For example, title "X" with speed "abc" keeps Save disabled, while speed "250" enables
		' it.
		Dim bolValid As Boolean = ComboBox1.Text().Length > 0

		If bolValid = True Then
			bolValid = [IsNumeric](txtSpeed.Text)
		End If

		cmdSave.Enabled = bolValid

	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		ComboBox1.Items.Clear()
		ComboBox1.Items.AddRange(pobTraffic.GetAircrafts())
	End Sub

	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		' Setting the speed text fires TextChanged, which reruns the validation.
		txtSpeed.Text = pobTraffic.GetSpeedForPlane(ComboBox1.Text)
	End Sub
End Class
