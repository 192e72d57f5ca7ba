Partial Public Class frmFlightPlan

    Private pobTraffic As clsTraffic = Nothing
    Private pobAirport As clsAirport = Nothing
    Private ptxICAOCode As String = ""
    Private pobFlightPlan As clsFlightPlan = Nothing
    ''' <summary>
    ''' Holds the legs being edited. They go to the plan only on Save, so Cancel drops added and
    ''' deleted legs; a leg opened in frmFlightLeg is still changed in place by that dialog's Save.
    ''' </summary>
    Private pobLegs As New clsFlightPlan

    ''' <summary>
    ''' txICAOCode is the destination a new leg starts with. Without an airport the arrivals and
    ''' departures button stays off, since that window lists the traffic of one airport.
    ''' </summary>
    Public Sub New(ByRef obTraffic As clsTraffic, ByRef txICAOCode As String, ByRef obAirport As clsAirport)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        pobTraffic = obTraffic
        ptxICAOCode = txICAOCode
        pobAirport = obAirport
        cmdArrDep.Enabled = Not pobAirport Is Nothing

        Dim obAircraft As clsAircraft
        ' Items keep the order of pobTraffic.Aircrafts, so an item index is an aircraft index.
        For Each obAircraft In pobTraffic.Aircrafts
            cboAircraft.Items.Add(obAircraft.Title.Replace("""", ""))
        Next
        Dim enRepeat As clsFlightPlan.eRepeatPeriod
        For Each enRepeat In [Enum].GetValues(GetType(clsFlightPlan.eRepeatPeriod))
            cboRepeat.Items.Add(enRepeat)
        Next
        cboRepeat.SelectedItem = clsFlightPlan.eRepeatPeriod.Hr24
        ' Index 0 is IFR and 1 is VFR, the values of eIFRVFR.
        cboIFRVFR.Items.Add(clsFlightPlan.eIFRVFR.IFR)
        cboIFRVFR.Items.Add(clsFlightPlan.eIFRVFR.VFR)
        cboIFRVFR.SelectedIndex = 0
    End Sub

    Private Sub frmFlightPlan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Check(sender, e)
    End Sub

    Public Property FlightPlan() As clsFlightPlan
        Get
            Return pobFlightPlan
        End Get
        Set(ByVal Value As clsFlightPlan)
            Dim inIndex As Integer
            Dim obLeg As clsFlightPlanLeg

            pobFlightPlan = Value
            For inIndex = 0 To pobTraffic.Aircrafts.Count - 1
                If pobTraffic.Aircrafts(inIndex).ID = pobFlightPlan.AircraftID Then cboAircraft.SelectedIndex = inIndex
            Next
            txtRegistration.Text = pobFlightPlan.AircraftRegistration
            txtPercent.Text = CStr(pobFlightPlan.TrafficPercent)
            cboRepeat.SelectedItem = pobFlightPlan.RepeatPeriod
            cboIFRVFR.SelectedIndex = pobFlightPlan.IFRVFR
            For Each obLeg In pobFlightPlan.FlightLegs
                pobLegs.FlightLegs.Add(obLeg)
            Next
            ShowLegs()
        End Set
    End Property

    ''' <summary>
    ''' Legs are sorted as SaveToFiles writes them, so ErrorLegIndex compares them in flight order.
    ''' </summary>
    Private Sub ShowLegs()
        Dim obLeg As clsFlightPlanLeg
        Dim obLVI As ListViewItem

        pobLegs.FlightLegs.Sort()
        lvwLegs.Items.Clear()
        For Each obLeg In pobLegs.FlightLegs
            obLVI = lvwLegs.Items.Add(LegTime(obLeg.DepartureDay, obLeg.DepartureTime))
            obLVI.SubItems.Add(LegTime(obLeg.ArrivalDay, obLeg.ArrivalTime))
            obLVI.SubItems.Add(obLeg.DestinationAirport)
            obLVI.SubItems.Add(obLeg.Altitude.ToString)
            obLVI.SubItems.Add(obLeg.FlightNumber.ToString)
            obLVI.SubItems.Add(obLeg.AircraftCall.ToString)
            obLVI.Tag = obLeg
        Next
        ' The leg that departs too soon after the previous arrival.
        If pobLegs.ErrorLegIndex > -1 Then lvwLegs.Items(pobLegs.ErrorLegIndex).ForeColor = Color.Red
    End Sub

    ''' <summary>
    ''' Weekly legs carry a day, e.g. "Monday 08:00:00"; the others show the time alone.
    ''' </summary>
    Private Function LegTime(ByVal enDay As clsFlightPlanLeg.eWeekDay, ByVal tiTime As DateTime) As String
        If enDay = clsFlightPlanLeg.eWeekDay.None Then Return tiTime.ToString("HH:mm:ss")
        Return enDay.ToString & " " & tiTime.ToString("HH:mm:ss")
    End Function

    Private Sub Check(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAircraft.SelectedIndexChanged, txtPercent.TextChanged
        cmdSave.Enabled = cboAircraft.SelectedIndex > -1 And IsNumeric(txtPercent.Text)
    End Sub

    Private Sub cmdNewLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewLeg.Click
        Dim obDialog As New frmFlightLeg(pobTraffic, cboRepeat.SelectedItem, ptxICAOCode)
        If obDialog.ShowDialog() = DialogResult.OK Then
            pobLegs.FlightLegs.Add(obDialog.FlightLeg)
            ShowLegs()
        End If
    End Sub

    Private Sub cmdEditLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditLeg.Click
        If lvwLegs.FocusedItem Is Nothing Then
            MsgBox("Please select first a Leg!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim obDialog As New frmFlightLeg(pobTraffic, cboRepeat.SelectedItem, ptxICAOCode)
        obDialog.FlightLeg = CType(lvwLegs.FocusedItem.Tag, clsFlightPlanLeg)
        If obDialog.ShowDialog() = DialogResult.OK Then ShowLegs()
    End Sub

    Private Sub cmdDeleteLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteLeg.Click
        Dim obLVI As ListViewItem
        For Each obLVI In lvwLegs.SelectedItems
            pobLegs.FlightLegs.Remove(CType(obLVI.Tag, clsFlightPlanLeg))
        Next
        ShowLegs()
    End Sub

    Private Sub lvwLegs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLegs.DoubleClick
        cmdEditLeg_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Shows the plan as stored; a new plan is not in the traffic data yet, so none is marked.
    ''' </summary>
    Private Sub cmdArrDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArrDep.Click
        Dim obDialog As New frmArrivalsDepartures(pobTraffic, pobAirport, pobFlightPlan)
        obDialog.ShowDialog()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If pobFlightPlan Is Nothing Then pobFlightPlan = New clsFlightPlan
        pobFlightPlan.AircraftID = pobTraffic.Aircrafts(cboAircraft.SelectedIndex).ID
        pobFlightPlan.AircraftRegistration = txtRegistration.Text
        pobFlightPlan.TrafficPercent = CDbl(txtPercent.Text)
        pobFlightPlan.RepeatPeriod = cboRepeat.SelectedItem
        pobFlightPlan.IFRVFR = cboIFRVFR.SelectedIndex
        pobFlightPlan.FlightLegs = pobLegs.FlightLegs
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
