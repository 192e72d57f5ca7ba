' Builds a timetable of arrivals and departures at one airport from every flight plan in a traffic
' set and shows it in a list view. The constructors store the traffic and the airport, and
' optionally a plan to highlight. Init then walks each plan's legs: a leg ending at the airport
' becomes an Arrival row, and the leg after it becomes a Departure row. Init runs again whenever
' the weekday or mode selection changes or a plan is edited. Each row carries its flight plan in
' Tag, which the red highlighting, the edit command and the reselection after an edit all rely on.
#Region " Imports "

Imports MiveVia.Libraries.Settings.Form
Imports MiveVia.Libraries.Settings.Listview
Imports System.ComponentModel

#End Region

Partial Public Class frmArrivalsDepartures

#Region " Vars & Objects "

    ''' <summary>
    ''' Source of every flight plan listed; Init walks its FlightPlans on each rebuild.
    ''' </summary>
    Private pobTraffic As clsTraffic = Nothing
    ''' <summary>
    ''' Only its ICAOCode is used, compared with each leg's DestinationAirport to find the legs that
    ''' arrive here.
    ''' </summary>
    Private pobAirport As clsAirport = Nothing
    ''' <summary>
    ''' Optional plan set by the second constructor; its rows are drawn red, and the first of them
    ''' is selected after each rebuild. It stays Nothing when only the first constructor runs.
    ''' </summary>
    Private pobFlightPlan As clsFlightPlan = Nothing

#End Region

#Region " Constructor "

    Public Sub New(ByRef obTraffic As clsTraffic, ByRef obAirport As clsAirport)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The fields are set before the combo indices because assigning SelectedIndex can raise
        ' SelectedIndexChanged, whose handler calls Init and reads these fields.
        pobTraffic = obTraffic
        pobAirport = obAirport

        cboWeekday.SelectedIndex = 0
        cboMode.SelectedIndex = 0

        Init()
    End Sub

    Public Sub New(ByRef obTraffic As clsTraffic, ByRef obAirport As clsAirport, ByRef obActualFlightPlan As clsFlightPlan)
        Me.New(obTraffic, obAirport)

        ' Init has already run inside the chained constructor without this plan, so it runs again
        ' once the field is set, to colour and select the plan's rows. Editing is switched off
        ' here, which also blocks the double-click and Ctrl+O routes.
        pobFlightPlan = obActualFlightPlan

        cmdEdit.Enabled = False
        Init()
    End Sub

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Restores the list view's columns and then the form's own layout from the settings written by
    ''' the Closing handler under the same key.
    ''' </summary>
    Private Sub frmArrivalsDepartures_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings("TrafficPlaner", Me, Me.lvwArrDep)
        LoadSettings("TrafficPlaner", Me)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from scratch; the list stays hidden while rows are added, sorted and
    ''' checked. cboMode filters rows: index 2 drops arrivals, index 1 drops departures, and any
    ''' other index keeps both. Each leg whose destination is this airport yields an arrival from
    ''' the previous leg's destination and a departure on the next leg, wrapping round at both ends
    ''' of the leg list.
    ''' </summary>
    Private Sub Init()
        Me.lvwArrDep.Hide()
        Me.lvwArrDep.Items.Clear()

        Dim obFlightPlan As clsFlightPlan = Nothing
        Dim obLeg As clsFlightPlanLeg = Nothing

        Dim intLegCounter, intHourCounter As Integer
        Dim lvwItem As ListViewItem

        For Each obFlightPlan In Me.pobTraffic.FlightPlans

            ' Any repeat period other than Week is treated as repeating within the day, and its
            ' enum value is used as the step in hours below.
            If obFlightPlan.RepeatPeriod <> clsFlightPlan.eRepeatPeriod.Week Then
                'Daily Flights
                For intLegCounter = 0 To obFlightPlan.FlightLegs.Count - 1
                    obLeg = obFlightPlan.FlightLegs.Item(intLegCounter)

                    ' Example with legs A to B, B to C, C to A: for airport C, leg 1 ends here, so
                    ' the arrival comes from B and the departure is leg 2 towards A. For airport
                    ' A, leg 2 is the last leg, so the departure wraps to leg 0 towards B.
                    If obLeg.DestinationAirport = pobAirport.ICAOCode Then
                        'Arrival
                        For intHourCounter = 0 To 23 Step obFlightPlan.RepeatPeriod
                            ' The same arrival repeats every RepeatPeriod hours from 0 to 23. With
                            ' a step of 6 the offsets are 0, 6, 12 and 18, so a 07:30:00 arrival
                            ' also shows at 13:30:00, 19:30:00 and 01:30:00.
                            Dim dteArrival As Date = obLeg.ArrivalTime
                            Dim dteNewArrival As Date = dteArrival.AddHours(intHourCounter)

                            lvwItem = New ListViewItem(dteNewArrival.ToString("HH:mm:ss"))                          'Time
                            lvwItem.SubItems.Add("Arrival")                                                         'Arrival / Departure
                            lvwItem.SubItems.Add(obFlightPlan.AircraftRegistration)                                 'Aircraft Registration

                            ' For the first leg the previous stop is the last leg's destination,
                            ' treating the legs as a closed circuit.
                            If intLegCounter - 1 < 0 Then
                                lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(obFlightPlan.FlightLegs.Count - 1).DestinationAirport)        'From / To
                            Else
                                lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(intLegCounter - 1).DestinationAirport)        'From / To
                            End If

                            ' The plan reference stays on the row so highlighting, selection and
                            ' editing can find the plan again.
                            lvwItem.Tag = obFlightPlan

                            If IsNothing(pobFlightPlan) = False Then
                                If pobFlightPlan Is obFlightPlan Then
                                    lvwItem.ForeColor = Color.Red
                                End If
                            End If

                            ' Index 2 hides this arrival, but the matching departure below is
                            ' still built from the same leg.
                            If Me.cboMode.SelectedIndex <> 2 Then lvwArrDep.Items.Add(lvwItem)

                            'Departure
                            If intLegCounter + 1 <= (obFlightPlan.FlightLegs.Count - 1) Then
                                'Standard
                                Dim dteDeparture As Date = obFlightPlan.FlightLegs.Item(intLegCounter + 1).DepartureTime
                                ' The departure is shifted by the same hour offset as its arrival,
                                ' so each repetition keeps its arrival and departure paired.
                                Dim dteNewDeparture As Date = dteDeparture.AddHours(intHourCounter)

                                lvwItem = New ListViewItem(dteNewDeparture.ToString("HH:mm:ss"))
                                lvwItem.SubItems.Add("Departure")
                                lvwItem.SubItems.Add(obFlightPlan.AircraftRegistration)
                                lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(intLegCounter + 1).DestinationAirport)
                                lvwItem.Tag = obFlightPlan

                                If IsNothing(pobFlightPlan) = False Then
                                    If pobFlightPlan Is obFlightPlan Then
                                        lvwItem.ForeColor = Color.Red
                                    End If
                                End If

                                If Me.cboMode.SelectedIndex <> 1 Then lvwArrDep.Items.Add(lvwItem)
                            Else
                                'Flight to first point
                                Dim dteDeparture As Date = obFlightPlan.FlightLegs.Item(0).DepartureTime
                                ' After the last leg the aircraft continues with leg 0, so that
                                ' leg's departure time and destination are used.
                                Dim dteNewDeparture As Date = dteDeparture.AddHours(intHourCounter)

                                lvwItem = New ListViewItem(dteNewDeparture.ToString("HH:mm:ss"))
                                lvwItem.SubItems.Add("Departure")
                                lvwItem.SubItems.Add(obFlightPlan.AircraftRegistration)
                                lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(0).DestinationAirport)
                                lvwItem.Tag = obFlightPlan

                                If IsNothing(pobFlightPlan) = False Then
                                    If pobFlightPlan Is obFlightPlan Then
                                        lvwItem.ForeColor = Color.Red
                                    End If
                                End If

                                If Me.cboMode.SelectedIndex <> 1 Then lvwArrDep.Items.Add(lvwItem)
                            End If
                        Next
                    End If
                Next
            Else
                'Weekly Flights
                For intLegCounter = 0 To obFlightPlan.FlightLegs.Count - 1
                    obLeg = obFlightPlan.FlightLegs.Item(intLegCounter)

                    ' Weekly plans are not repeated over the day; a row appears only when its day
                    ' equals cboWeekday's index, compared directly with ArrivalDay or
                    ' DepartureDay.
                    If obLeg.DestinationAirport = pobAirport.ICAOCode Then
                        'Arrival
                        lvwItem = Nothing
                        ' The arrival and the departure are tested against their own days, so an
                        ' aircraft that arrives on one weekday and leaves on the next shows one
                        ' row under each weekday.
                        If obLeg.ArrivalDay = Me.cboWeekday.SelectedIndex Then
                            Dim dteArrival As Date = obLeg.ArrivalTime

                            lvwItem = New ListViewItem(dteArrival.ToString("HH:mm:ss"))                              'Time
                            lvwItem.SubItems.Add("Arrival")                                                         'Arrival / Departure
                            lvwItem.SubItems.Add(obFlightPlan.AircraftRegistration)                                 'Aircraft Registration

                            If intLegCounter - 1 < 0 Then
                                lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(obFlightPlan.FlightLegs.Count - 1).DestinationAirport)        'From / To
                            Else
                                lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(intLegCounter - 1).DestinationAirport)        'From / To
                            End If
                            lvwItem.Tag = obFlightPlan

                            If IsNothing(pobFlightPlan) = False Then
                                If pobFlightPlan Is obFlightPlan Then
                                    lvwItem.ForeColor = Color.Red
                                End If
                            End If

                            If Me.cboMode.SelectedIndex <> 2 Then lvwArrDep.Items.Add(lvwItem)
                        End If

                        'Departure
                        If intLegCounter + 1 <= (obFlightPlan.FlightLegs.Count - 1) Then
                            'Standard
                            If obFlightPlan.FlightLegs.Item(intLegCounter + 1).DepartureDay = Me.cboWeekday.SelectedIndex Then
                                Dim dteDeparture As Date = obFlightPlan.FlightLegs.Item(intLegCounter + 1).DepartureTime

                                lvwItem = New ListViewItem(dteDeparture.ToString("HH:mm:ss"))
                                lvwItem.SubItems.Add("Departure")
                                lvwItem.SubItems.Add(obFlightPlan.AircraftRegistration)
                                lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(intLegCounter + 1).DestinationAirport)
                                lvwItem.Tag = obFlightPlan

                                If IsNothing(pobFlightPlan) = False Then
                                    If pobFlightPlan Is obFlightPlan Then
                                        lvwItem.ForeColor = Color.Red
                                    End If
                                End If

                                If Me.cboMode.SelectedIndex <> 1 Then lvwArrDep.Items.Add(lvwItem)
                            End If
                        ElseIf obFlightPlan.FlightLegs.Item(0).DepartureDay = Me.cboWeekday.SelectedIndex Then
                            'Flight to first point
                            Dim dteDeparture As Date = obFlightPlan.FlightLegs.Item(0).DepartureTime

                            ' Last leg: the onward departure is leg 0, checked against leg 0's
                            ' DepartureDay.
                            lvwItem = New ListViewItem(dteDeparture.ToString("HH:mm:ss"))
                            lvwItem.SubItems.Add("Departure")
                            lvwItem.SubItems.Add(obFlightPlan.AircraftRegistration)
                            lvwItem.SubItems.Add(obFlightPlan.FlightLegs.Item(0).DestinationAirport)
                            lvwItem.Tag = obFlightPlan

                            If IsNothing(pobFlightPlan) = False Then
                                If pobFlightPlan Is obFlightPlan Then
                                    lvwItem.ForeColor = Color.Red
                                End If
                            End If

                            If Me.cboMode.SelectedIndex <> 1 Then lvwArrDep.Items.Add(lvwItem)
                        End If
                    End If
                Next
            End If
        Next

        ' The Time column holds zero-padded HH:mm:ss text, so a text sort orders the rows by time
        ' of day, which the gap check below relies on.
        Me.lvwArrDep.Sort()

        'Check for too short period between departures and arrivals
        If Me.cboMode.SelectedIndex = 1 Then
            ' Only in mode 1, where just arrivals are listed, is each row compared with the row
            ' before it; a gap under two minutes turns the later row red. Example: 08:00:00
            ' followed by 08:01:30 is 1.5 minutes apart, so the second row is marked. Times carry
            ' no date, so 23:59:00 and 00:01:00 sit at opposite ends of the list and are never
            ' compared.
            Dim intCounter As Integer
            For intCounter = 1 To Me.lvwArrDep.Items.Count - 1
                Dim dteTime1 As DateTime
                Dim dteTimeSpan As System.TimeSpan
                Dim dteTwoMin As New System.TimeSpan(0, 2, 0)

                ' CDate parses the time text back, giving both values the same date part, so the
                ' subtraction yields only the gap in time of day.
                dteTime1 = CDate(lvwArrDep.Items.Item(intCounter).Text)
                dteTimeSpan = dteTime1.Subtract(CDate(lvwArrDep.Items.Item(intCounter - 1).Text))

                If dteTimeSpan.CompareTo(dteTwoMin) < 0 Then Me.lvwArrDep.Items.Item(intCounter).ForeColor = Color.Red
            Next
        End If

        Me.lvwArrDep.Show()

        ' Selects only the first row tagged with the given plan; Exit For stops at it.
        If IsNothing(pobFlightPlan) = False Then

            Dim lvwEnum As ListViewItem = Nothing
            For Each lvwEnum In lvwArrDep.Items
                If lvwEnum.Tag Is pobFlightPlan Then
                    lvwEnum.Selected = True
                    lvwEnum.Focused = True
                    ' Brought into view without keystrokes, which before the form is shown would go
                    ' to the calling window.
                    lvwEnum.EnsureVisible()
                    Exit For
                End If
            Next

            ' The list takes the focus, so the arrow keys move from the selected row.
            lvwArrDep.Select()
        End If
    End Sub
    ''' <summary>
    ''' Handles both combo boxes, so changing either the weekday or the mode rebuilds the list.
    ''' </summary>
    Private Sub cboWeekday_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWeekday.SelectedIndexChanged, cboMode.SelectedIndexChanged
        Me.Init()
    End Sub
    ''' <summary>
    ''' Saves the layout that the Load handler restores, under the same settings key.
    ''' </summary>
    Private Sub frmArrivalsDepartures_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        SaveSettings("TrafficPlaner", Me)
        SaveSettings("TrafficPlaner", Me, Me.lvwArrDep)
    End Sub

#End Region

#Region " Menu Events "

    ''' <summary>
    ''' Opens the plan behind the focused row in frmFlightPlan. On OK it rebuilds the list and puts
    ''' the focus back on a row of the edited plan. In mode 3 the command does nothing.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        If Me.cboMode.SelectedIndex = 3 Then Exit Sub

        If IsNothing(Me.lvwArrDep.FocusedItem) = True Then MsgBox("Please select first a Flightplan!", MsgBoxStyle.Exclamation) : Exit Sub

        ' The index is saved before Init rebuilds the list. The row is then restored by its
        ' position while that row still shows the edited plan; as the edit can change the plan's
        ' rows, the plan's first row is taken otherwise.
        Dim intCurrentIndex As Integer = Me.lvwArrDep.FocusedItem.Index
        ' The dialog gets the same traffic and airport code; the plan to edit is handed over
        ' afterwards through its FlightPlan property, taken from the row's Tag.
        Dim dlgFlightPlan As New frmFlightPlan(Me.pobTraffic, Me.pobAirport.ICAOCode, Nothing)
        dlgFlightPlan.FlightPlan = Me.lvwArrDep.FocusedItem.Tag

        If dlgFlightPlan.ShowDialog() = DialogResult.OK Then
            Me.Init()
            ' Example: the edited row was at index 4, but after the rebuild row 4 belongs to
            ' another plan, so FindIndex returns the edited plan's first row instead. A result of
            ' -1 means no row of that plan remains under the current weekday and mode.
            If intCurrentIndex >= Me.lvwArrDep.Items.Count OrElse Not Me.lvwArrDep.Items.Item(intCurrentIndex).Tag Is dlgFlightPlan.FlightPlan Then intCurrentIndex = Me.lvwArrDep.Items.Cast(Of ListViewItem).ToList.FindIndex(Function(lvwItem) lvwItem.Tag Is dlgFlightPlan.FlightPlan)
            If intCurrentIndex = -1 Then Exit Sub
            Me.lvwArrDep.Items.Item(intCurrentIndex).Focused = True
            Me.lvwArrDep.Items.Item(intCurrentIndex).Selected = True
            Me.lvwArrDep.Select()

            ' The Up and Down keystrokes go to whichever window holds the focus, which Select has
            ' just made the list, so they act on the restored row.
            SendKeys.SendWait("{UP}")
            SendKeys.SendWait("{DOWN}")
        End If

    End Sub

    ''' <summary>
    ''' Ctrl+O is the keyboard route to the edit command and, like a double-click, does nothing
    ''' while cmdEdit is disabled.
    ''' </summary>
    Private Sub lvwArrDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwArrDep.KeyUp
        If e.Control = True And e.KeyCode = Keys.O Then If Me.cmdEdit.Enabled Then cmdEdit_Click(sender, e)
    End Sub

    Private Sub lvwArrDep_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwArrDep.DoubleClick
        If Me.cmdEdit.Enabled Then cmdEdit_Click(sender, e)
    End Sub

#End Region

End Class
