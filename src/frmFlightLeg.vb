''' <summary>
''' Dialog for entering or editing one leg of a flight plan: destination airport, departure and
''' arrival times, optional weekdays, altitude, flight number and call mode. The caller passes the
''' traffic data and the plan's repeat period, may assign an existing leg through FlightLeg, shows
''' the form modally and, on OK, reads FlightLeg back. Each handled input change reruns Check, which
''' enables Save only when all fields parse. While the arrival is not fixed, the arrival time
''' follows the departure by five minutes. Save writes the fields into the held leg, creating one if
''' none was assigned.
''' </summary>
Public Class frmFlightLeg
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only passed on to the airport picker dialog.
    ''' </summary>
    Private pobTraffic As clsTraffic = Nothing
    Private pobFlightLeg As clsFlightPlanLeg = Nothing
    ''' <summary>
    ''' Weekly plans show and store weekdays; other periods hide them and also cap the departure
    ''' hour in Check.
    ''' </summary>
    Private penRepeat As clsFlightPlan.eRepeatPeriod = clsFlightPlan.eRepeatPeriod.Hr24
    Public Sub New(ByRef obTraffic As clsTraffic, ByVal enRepeat As clsFlightPlan.eRepeatPeriod, Optional ByRef txICAOCode As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        If txICAOCode <> "" Then
            txtAirport.Text = txICAOCode
        End If
        pobTraffic = obTraffic
        penRepeat = enRepeat
        ' The weekday pickers are visible only for weekly plans, though both are always filled
        ' below.
        Select Case penRepeat
            Case clsFlightPlan.eRepeatPeriod.Week
                cboDeparture.Show()
                cboArrival.Show()
            Case Else
                cboDeparture.Hide()
                cboArrival.Hide()
        End Select
        ' Days are added Sunday first, and the code uses a list index as the day value when
        ' loading and saving a leg, so this order must match the eWeekDay order.
        cboDeparture.Items.Add(clsFlightPlanLeg.eWeekDay.Sunday.ToString)
        cboDeparture.Items.Add(clsFlightPlanLeg.eWeekDay.Monday.ToString)
        cboDeparture.Items.Add(clsFlightPlanLeg.eWeekDay.Tuesday.ToString)
        cboDeparture.Items.Add(clsFlightPlanLeg.eWeekDay.Wednesday.ToString)
        cboDeparture.Items.Add(clsFlightPlanLeg.eWeekDay.Thursday.ToString)
        cboDeparture.Items.Add(clsFlightPlanLeg.eWeekDay.Friday.ToString)
        cboDeparture.Items.Add(clsFlightPlanLeg.eWeekDay.Saturday.ToString)
        cboDeparture.SelectedIndex = 0
        cboArrival.Items.Add(clsFlightPlanLeg.eWeekDay.Sunday.ToString)
        cboArrival.Items.Add(clsFlightPlanLeg.eWeekDay.Monday.ToString)
        cboArrival.Items.Add(clsFlightPlanLeg.eWeekDay.Tuesday.ToString)
        cboArrival.Items.Add(clsFlightPlanLeg.eWeekDay.Wednesday.ToString)
        cboArrival.Items.Add(clsFlightPlanLeg.eWeekDay.Thursday.ToString)
        cboArrival.Items.Add(clsFlightPlanLeg.eWeekDay.Friday.ToString)
        cboArrival.Items.Add(clsFlightPlanLeg.eWeekDay.Saturday.ToString)
        cboArrival.SelectedIndex = 0
        ' The enum values themselves are the items; Save compares the shown text with the
        ' AircraftRegistration name to pick the mode.
        cboMode.Items.Add(clsFlightPlanLeg.eAircraftCall.AircraftRegistration)
        cboMode.Items.Add(clsFlightPlanLeg.eAircraftCall.AirlineNameFlightNumber)
        cboMode.SelectedIndex = 0
        Randomize()
        ' Defaults for a new leg: Rnd gives 0 up to just below 1, so after CInt rounding the
        ' altitude falls from 120 to 360 and the flight number from 0 to 9999. An assigned
        ' FlightLeg overwrites both.
        txtAltitude.Text = CStr(CInt(Rnd() * 240 + 120))
        txtFlight.Text = CStr(CInt(Rnd() * 9999))
    End Sub
    ''' <summary>
    ''' Picks the destination in a modal dialog; a cancel keeps the current code, and the dialog is
    ''' disposed either way.
    ''' </summary>
    Private Sub cmdSelectAirport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAirport.Click
        Dim obAirportForm As New frmSelectAirPort(pobTraffic)
        If obAirportForm.ShowDialog = DialogResult.OK Then
            txtAirport.Text = obAirportForm.AirportItem.ICAOCode
        End If
        obAirportForm.Dispose()
    End Sub
    ''' <summary>
    ''' Gates Save instead of showing errors, so invalid input just keeps the button disabled.
    ''' </summary>
    Private Sub Check()
        Dim blnValid As Boolean
        blnValid = (txtAirport.Text.Length > 0)
        If blnValid Then blnValid = IsDate(txtDeparture.Text)
        If blnValid Then blnValid = IsDate(txtArrival.Text)
        If blnValid Then blnValid = IsNumeric(txtAltitude.Text)
        If blnValid Then blnValid = IsNumeric(txtFlight.Text)
        ' The repeat period is compared as a number with the departure hour; for example, 13:30
        ' gives hour 13, which must be below that value.
        If blnValid And penRepeat <> clsFlightPlan.eRepeatPeriod.Week Then blnValid = CDate(txtDeparture.Text).Hour < penRepeat
        cmdSave.Enabled = blnValid
    End Sub
    Private Sub frmFlightLeg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Check()
    End Sub
    Private Sub txtDeparture_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDeparture.TextChanged
        ' An unfixed arrival follows the departure by five minutes, so 10:00 gives 10:05:00; the
        ' date part is dropped, so 23:58 gives 00:03:00.
        If IsDate(txtDeparture.Text) And Not CheckBox1.Checked Then
            txtArrival.Text = CDate(txtDeparture.Text).AddMinutes(5).ToString("HH:mm:ss")
        End If
        Check()
    End Sub
    Private Sub txtAltitude_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltitude.TextChanged
        Check()
    End Sub
    Private Sub txtFlight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFlight.TextChanged
        Check()
    End Sub
    Public Property FlightLeg() As clsFlightPlanLeg
        Get
            Return pobFlightLeg
        End Get
        Set(ByVal Value As clsFlightPlanLeg)
            pobFlightLeg = Value
            ' Order matters: the checkbox is set first, and the departure text set below may
            ' recompute the arrival, so the stored arrival is written after it and wins.
            CheckBox1.Checked = pobFlightLeg.FixedArrivalTime
            txtAirport.Text = pobFlightLeg.DestinationAirport
            txtDeparture.Text = pobFlightLeg.DepartureTime.ToString("HH:mm:ss")
            If penRepeat = clsFlightPlan.eRepeatPeriod.Week Then
                ' Stored day values are used directly as list indices.
                cboDeparture.SelectedIndex = pobFlightLeg.DepartureDay
                cboArrival.SelectedIndex = pobFlightLeg.ArrivalDay
            End If
            txtArrival.Text = pobFlightLeg.ArrivalTime.ToString("HH:mm:ss")
            txtFlight.Text = pobFlightLeg.FlightNumber
            txtAltitude.Text = pobFlightLeg.Altitude
            ' Maps the stored call mode to the item position added in the constructor.
            cboMode.SelectedIndex = CInt(IIf(pobFlightLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, 0, 1))
            Check()
        End Set
    End Property
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' With no leg assigned, Save builds a fresh one that the caller reads via FlightLeg.
        If pobFlightLeg Is Nothing Then pobFlightLeg = New clsFlightPlanLeg
        pobFlightLeg.AircraftCall = CInt(IIf(cboMode.Text = clsFlightPlanLeg.eAircraftCall.AircraftRegistration.ToString, clsFlightPlanLeg.eAircraftCall.AircraftRegistration, clsFlightPlanLeg.eAircraftCall.AirlineNameFlightNumber))
        pobFlightLeg.Altitude = CInt(txtAltitude.Text)
        If penRepeat = clsFlightPlan.eRepeatPeriod.Week Then
            pobFlightLeg.DepartureDay = cboDeparture.SelectedIndex
            ' An arrival that is not fixed follows the departure, its day too.
            pobFlightLeg.ArrivalDay = IIf(CheckBox1.Checked, cboArrival.SelectedIndex, cboDeparture.SelectedIndex)
        Else
            ' Non-weekly legs carry no departure or arrival day.
            pobFlightLeg.DepartureDay = clsFlightPlanLeg.eWeekDay.None
            pobFlightLeg.ArrivalDay = clsFlightPlanLeg.eWeekDay.None
        End If
        ' Check has already confirmed that both texts parse, so these conversions follow the
        ' validated input.
        pobFlightLeg.DepartureTime = CDate(txtDeparture.Text)
        pobFlightLeg.ArrivalTime = CDate(txtArrival.Text)
        pobFlightLeg.DestinationAirport = txtAirport.Text
        pobFlightLeg.FlightNumber = CInt(txtFlight.Text)
        pobFlightLeg.FixedArrivalTime = CheckBox1.Checked
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtDeparture_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDeparture.Leave
        ' Expands a four-digit entry such as 1030 to 10:30; the resulting text change then reruns
        ' the arrival update and Check.
        If IsNumeric(txtDeparture.Text) And txtDeparture.Text.Length = 4 Then txtDeparture.Text = txtDeparture.Text.Substring(0, 2) & ":" & txtDeparture.Text.Substring(2)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Unchecking makes the arrival follow the departure again and locks the arrival time and
        ' day; checking lets the user set them.
        Check()
        If IsDate(txtDeparture.Text) And Not CheckBox1.Checked Then txtArrival.Text = CDate(txtDeparture.Text).AddMinutes(5).ToString("HH:mm:ss")
        txtArrival.Enabled = CheckBox1.Checked
        cboArrival.Enabled = CheckBox1.Checked
    End Sub
End Class
