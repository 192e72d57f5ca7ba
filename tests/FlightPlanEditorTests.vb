''' <summary>
''' New and open a flight plan from the airport's plan list, its legs through frmFlightLeg.
''' </summary>
Public Class FlightPlanEditorTests

    Private Const Airports As String = "EDDF,N50 2.00,E8 34.00,364" & vbCrLf & "EDDM,N48 21.00,E11 47.00,1487" & vbCrLf
    ''' <summary>
    ''' Titles are quoted; frmFlightPlan strips the quotes when it fills cboAircraft, in the order
    ''' of Aircrafts.
    ''' </summary>
    Private Const Aircrafts As String = "AC#1,250,""Boeing 737-400""" & vbCrLf & "AC#2,300,""Airbus A321""" & vbCrLf

    ''' <summary>
    ''' Answers the leg dialog that obButton opens; an arrival given is typed in as fixed.
    ''' </summary>
    Private Sub EditLeg(ByVal obButton As Button, ByVal txDeparture As String, ByVal txArrival As String, Optional ByVal inArrivalDay As Integer = 0)
        Answer(Of frmFlightLeg)(Sub(frmLeg)
                                    If txDeparture <> "" Then frmLeg.txtDeparture.Text = txDeparture
                                    If txArrival <> "" Then
                                        ' Checking CheckBox1 makes the typed arrival fixed, which
                                        ' Legs shows as True in the FixedArrivalTime field.
                                        frmLeg.CheckBox1.Checked = True
                                        frmLeg.txtArrival.Text = txArrival
                                        ' inArrivalDay indexes cboArrival. In the weekly test,
                                        ' index 2 gives Tuesday.
                                        frmLeg.cboArrival.SelectedIndex = inArrivalDay
                                    End If
                                    frmLeg.cmdSave.PerformClick()
                                End Sub)
        obButton.PerformClick()
    End Sub

    Private Function Legs(ByVal obPlan As clsFlightPlan) As String
        ' Each leg becomes its departure day and time, arrival day and time, fixed flag and
        ' destination, with legs joined by "|". One string then compares the whole leg list in
        ' order.
        Return String.Join("|", obPlan.FlightLegs.Cast(Of clsFlightPlanLeg).Select(Function(obLeg) String.Join(" ", obLeg.DepartureDay, obLeg.DepartureTime.ToString("HH:mm"), obLeg.ArrivalDay, obLeg.ArrivalTime.ToString("HH:mm"), obLeg.FixedArrivalTime, obLeg.DestinationAirport)))
    End Function

    <Fact>
    Public Sub NewPlanWithTwoLegsLandsInTheTraffic()
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, "")
        Dim frm As New frmFlightPlans(obTraffic, obTraffic.Airports(0))
        frm.Show()

        Answer(Of frmFlightPlan)(Sub(frmPlan)
                                     ' Index 1 is AC#2, since item indexes match aircraft indexes.
                                     ' Further down, cboIFRVFR index 1 is VFR, which the first
                                     ' assert reads back.
                                     frmPlan.cboAircraft.SelectedIndex = 1
                                     frmPlan.txtRegistration.Text = "D-NEW"
                                     frmPlan.txtPercent.Text = "75"
                                     frmPlan.cboRepeat.SelectedItem = clsFlightPlan.eRepeatPeriod.Hr12
                                     frmPlan.cboIFRVFR.SelectedIndex = 1
                                     ' Added out of order; both go to the airport the list was opened for.
                                     EditLeg(frmPlan.cmdNewLeg, "10:30", "")
                                     EditLeg(frmPlan.cmdNewLeg, "08:00", "09:30")
                                     ' Save hands the plan pobLegs.FlightLegs. ShowLegs has
                                     ' already sorted that list, so the 08:00 leg comes first
                                     ' although it was added second.
                                     frmPlan.cmdSave.PerformClick()
                                 End Sub)
        frm.MenuItem4.PerformClick()

        Dim obPlan As clsFlightPlan = obTraffic.FlightPlans(0)
        Assert.Equal("AC#2 D-NEW 75 Hr12 VFR", String.Join(" ", obPlan.AircraftID, obPlan.AircraftRegistration, obPlan.TrafficPercent, obPlan.RepeatPeriod, obPlan.IFRVFR))
        ' The 10:30 leg had no arrival typed. Its 10:35 arrival is derived and not fixed, and both
        ' legs end at EDDF, the airport the list was opened for.
        Assert.Equal("None 08:00 None 09:30 True EDDF|None 10:30 None 10:35 False EDDF", Legs(obPlan))
        Assert.Equal(1, frm.lvwFlights.Items.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub OpeningAPlanChangesItOnlyOnSave()
        ' The second leg leaves 30 minutes after the first arrives.
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, "AC#1,D-WEEK,100%,WEEK,IFR,1/08:00:00,1/09:00:00,300,R,0,EDDM,1/09:30:00,1/11:00:00,300,F,7,EDDF" & vbCrLf)
        ' Kept to show that Cancel leaves this object untouched and that Save edits the same
        ' instance.
        Dim obPlan As clsFlightPlan = obTraffic.FlightPlans(0)
        Dim frm As New frmFlightPlans(obTraffic, obTraffic.Airports(0))
        Dim txRows As String = ""
        frm.Show()

        Answer(Of frmFlightPlan)(Sub(frmPlan)
                                     ' Each row is read as its ForeColor name followed by its
                                     ' cells: departure, arrival, destination, altitude, flight
                                     ' number and call.
                                     txRows = String.Join("|", frmPlan.lvwLegs.Items.Cast(Of ListViewItem).Select(Function(obItem) obItem.ForeColor.Name & " " & String.Join(" ", obItem.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(obSub) obSub.Text))))
                                     frmPlan.txtRegistration.Text = "D-GONE"
                                     frmPlan.lvwLegs.Items(1).Selected = True
                                     ' Deleting and retyping touch only pobLegs and the text
                                     ' boxes, so Cancel leaves the plan with both legs and D-WEEK.
                                     frmPlan.cmdDeleteLeg.PerformClick()
                                     frmPlan.cmdCancel.PerformClick()
                                 End Sub)
        frm.MenuItem5.PerformClick()

        ' Weekly legs show their day through LegTime. The second row is red because ErrorLegIndex
        ' points at the leg that departs 30 minutes after the first one arrives.
        Assert.Equal("WindowText Monday 08:00:00 Monday 09:00:00 EDDM 300 0 AircraftRegistration|Red Monday 09:30:00 Monday 11:00:00 EDDF 300 7 AirlineNameFlightNumber", txRows)
        Assert.Equal("D-WEEK", obPlan.AircraftRegistration)
        Assert.Equal(2, obPlan.FlightLegs.Count)

        Answer(Of frmFlightPlan)(Sub(frmPlan)
                                     frmPlan.txtRegistration.Text = "D-NEW"
                                     ' cmdEditLeg opens the focused row, here the 08:00 leg, and
                                     ' the leg dialog's Save changes that leg object in place.
                                     frmPlan.lvwLegs.Items(0).Focused = True
                                     EditLeg(frmPlan.cmdEditLeg, "", "10:15", 2)
                                     frmPlan.cmdSave.PerformClick()
                                 End Sub)
        frm.MenuItem5.PerformClick()

        Assert.Same(obPlan, obTraffic.FlightPlans(0))
        Assert.Equal("D-NEW", obPlan.AircraftRegistration)
        ' The first leg now arrives on Tuesday at 10:15 as a fixed time, while the second keeps
        ' its loaded times.
        Assert.Equal("Monday 08:00 Tuesday 10:15 True EDDM|Monday 09:30 Monday 11:00 False EDDF", Legs(obPlan))
        frm.Close()
    End Sub

End Class
