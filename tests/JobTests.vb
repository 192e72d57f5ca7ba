Imports System.IO
Imports System.Reflection

''' <summary>
''' Load and save of the three files, import, the layover rule and its lengthening, arrivals and
''' departures of an airport, and the aircraft and airport lists.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Airports are written in degree-and-minute form with * and ' marks. Loading keeps the order
    ''' EGLL, EDDM, EDDF, KJFK, so Airports(1) below is EDDM and Airports(2) is EDDF.
    ''' </summary>
    Private Const Airports As String = "EGLL,N51* 28.65',W0* 27.68',83" & vbCrLf & "EDDM,N48* 21.23',E11* 47.17',1487" & vbCrLf & "EDDF,N49* 60.00',E8* 34.25',364" & vbCrLf & "KJFK,N40* 38.39',W73* 46.71',13" & vbCrLf
    ''' <summary>
    ''' AC#3 stands before AC#1, and AC#2 is absent. The save and new-aircraft cases below depend on
    ''' both facts.
    ''' </summary>
    Private Const Aircrafts As String = "AC#3,450,""Boeing 737-400""" & vbCrLf & "AC#1,250,""Dash 8""" & vbCrLf
    ' An hourly plan whose last leg arrives at EDDM and a weekly plan through EDDM.
    Private Const Hourly As String = "AC#1,D-AAAA,100%,12Hr,IFR,08:00:00,09:00:00,100,F,101,EDDF,10:00:00,11:00:00,100,F,102,EDDM"
    ''' <summary>
    ''' Weekly times are written as day/time. In the arrivals list, day 1 shows under Monday and day
    ''' 2 under Tuesday.
    ''' </summary>
    Private Const Weekly As String = "AC#3,D-BBBB,100%,WEEK,IFR,1/06:00:00,1/07:00:00,100,F,201,EGLL,1/08:00:00,1/09:30:00,100,F,202,EDDM,2/07:00:00,2/08:30:00,100,F,203,EDDF"

    ''' <summary>
    ''' Flattens a list view into one string: subitem texts are joined by spaces within a row, and
    ''' rows are joined by |. One assertion can then check both content and order.
    ''' </summary>
    Private Function Rows(ByVal lvw As ListView) As String
        Return String.Join("|", lvw.Items.Cast(Of ListViewItem).Select(Function(obItem) String.Join(" ", obItem.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(obSub) obSub.Text))))
    End Function

    <Fact>
    Public Sub LoadsTheThreeFilesAndSavesThemBackSorted()
        Dim txFolder As String = NewFolder()
        NewFSFolder()
        File.WriteAllText(Path.Combine(txFolder, "Airports.txt"), Airports)
        File.WriteAllText(Path.Combine(txFolder, "Aircrafts.txt"), Aircrafts)
        ' Each plan is written with its legs out of time order, a lower-case period name and an @
        ' on one arrival, which marks that time as fixed.
        File.WriteAllText(Path.Combine(txFolder, "FlightPlans.txt"), "AC#1,D-ABCD,75%,12hr,IFR,10:00:00,@11:00:00,80,F,102,EDDF,08:00:00,09:00:00,80,R,101,EGLL" & vbCrLf &
            "AC#3,G-ABCD,100%,week,VFR,3/14:05:00,@3/16:00:00,350,F,900,EDDF,1/07:00:00,1/09:10:00,350,R,901,EGLL" & vbCrLf)
        Dim obTraffic As New clsTraffic(Path.Combine(txFolder, "Airports.txt"), Path.Combine(txFolder, "Aircrafts.txt"), Path.Combine(txFolder, "FlightPlans.txt"))

        ' EDDF gets a full name with its country, while KJFK, which gets none, falls back to its
        ' own code.
        Assert.Equal("Frankfurt Main, Germany", obTraffic.Airports(2).AirportName)
        Assert.Equal("KJFK", obTraffic.Airports(3).AirportName)
        ' Titles keep their quotes after loading, and aircraft keep file order, so index 1 is the
        ' second line.
        Assert.Equal("""Dash 8""", obTraffic.Aircrafts(1).Title)
        Dim obWeekly As clsFlightPlan = obTraffic.FlightPlans(1)
        Assert.Equal(clsFlightPlan.eRepeatPeriod.Week, obWeekly.RepeatPeriod)
        ' Leg 0 is still the 3/14:05 leg as written, so loading does not reorder legs. Day 3 maps
        ' to Wednesday, and the @ sets FixedArrivalTime.
        Assert.Equal(clsFlightPlanLeg.eWeekDay.Wednesday, obWeekly.FlightLegs(0).ArrivalDay)
        Assert.True(obWeekly.FlightLegs(0).FixedArrivalTime)

        obTraffic.SaveToFiles()

        ' Saving writes airports sorted by code and aircraft sorted by ID.
        Assert.Equal({"EDDF,N49* 00.00',E8* 34.25',364", "EDDM,N48* 21.23',E11* 47.17',1487", "EGLL,N51* 28.65',W0* 27.68',83", "KJFK,N40* 38.39',W73* 46.71',13"},
                     File.ReadAllLines(Path.Combine(txFolder, "Airports.txt")))
        Assert.Equal({"AC#1,250,""Dash 8""", "AC#3,450,""Boeing 737-400"""}, File.ReadAllLines(Path.Combine(txFolder, "Aircrafts.txt")))
        ' Each plan's legs come back starting with the earliest departure: 08:00 before 10:00, and
        ' day 1 before day 3. The periods are spelled 12Hr and Week, and each @ marker travels
        ' with its own leg.
        Assert.Equal({"AC#1,D-ABCD,75%,12Hr,IFR,08:00:00,09:00:00,80,R,101,EGLL,10:00:00,@11:00:00,80,F,102,EDDF",
                      "AC#3,G-ABCD,100%,Week,VFR,1/07:00:00,1/09:10:00,350,R,901,EGLL,3/14:05:00,@3/16:00:00,350,F,900,EDDF"},
                     File.ReadAllLines(Path.Combine(txFolder, "FlightPlans.txt")))
    End Sub

    <Fact>
    Public Sub ImportsAirportsAircraftsAndPlansFromTextFiles()
        ' The traffic starts with one airport, two aircraft and no plans, and the imports must add
        ' to these.
        Dim obTraffic As clsTraffic = LoadTraffic("EDDF,N50* 2.00',E8* 34.00',364" & vbCrLf, Aircrafts, "")
        Dim txFolder As String = NewFolder()
        File.WriteAllText(Path.Combine(txFolder, "a.txt"), "EGLL,N51* 28.65',W0* 27.68',83" & vbCrLf & "EDDM,N48* 21.23',E11* 47.17',1487" & vbCrLf)
        File.WriteAllText(Path.Combine(txFolder, "c.txt"), "AC#7,480,""Airbus A321""" & vbCrLf)
        File.WriteAllText(Path.Combine(txFolder, "f.txt"), Hourly & vbCrLf & Weekly & vbCrLf)
        Dim frm As New frmMain
        GetType(frmMain).GetField("pobTraffic", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, obTraffic)

        ' Each file dialog's answer is set before the menu click that opens it, one answer per
        ' import.
        AnswerFileDialog("Import", Path.Combine(txFolder, "a.txt"), "Open")
        frm.MenuItem12.PerformClick()
        AnswerFileDialog("Import", Path.Combine(txFolder, "c.txt"), "Open")
        frm.MenuItem13.PerformClick()
        AnswerFileDialog("Import", Path.Combine(txFolder, "f.txt"), "Open")
        frm.MenuItem14.PerformClick()

        ' Imported airports follow the existing one in file order, unsorted, and are given names
        ' just as loaded ones are.
        Assert.Equal({"EDDF", "EGLL", "EDDM"}, obTraffic.Airports.Cast(Of clsAirport).Select(Function(ob) ob.ICAOCode))
        Assert.Equal("London Heathrow, United Kingdom", obTraffic.Airports(1).AirportName)
        Assert.Equal("Muenchen / Franz Josef Strauss, Germany", obTraffic.Airports(2).AirportName)
        ' AC#7 joins as the third aircraft, with the speed of 480 read from its file.
        Assert.Equal(3, obTraffic.Aircrafts.Count)
        Assert.Equal(480, obTraffic.Aircrafts(2).Speed)
        ' Both plans are appended, and the weekly one keeps all three of its legs.
        Assert.Equal({"D-AAAA", "D-BBBB"}, obTraffic.FlightPlans.Cast(Of clsFlightPlan).Select(Function(ob) ob.AircraftRegistration))
        Assert.Equal(3, obTraffic.FlightPlans(1).FlightLegs.Count)
        frm.Dispose()
    End Sub

    ' A departure less than 50 minutes after the previous arrival on the same day is flagged at
    ' the later leg; exactly 50 minutes, another day or the pair from last leg to first are not.
    <Theory>
    <InlineData("AC#1,D-A,100%,2Hr,IFR,08:00:00,09:00:00,100,F,1,EDDM,09:49:00,10:30:00,100,F,2,EDDF", 1)>
    <InlineData("AC#1,D-A,100%,2Hr,IFR,00:00:00,00:40:00,100,F,1,EDDM,01:30:00,01:50:00,100,F,2,EDDF", -1)>
    <InlineData("AC#1,D-A,100%,WEEK,IFR,1/08:00:00,1/23:30:00,100,F,1,EDDM,2/00:10:00,2/01:00:00,100,F,2,EGLL,2/02:00:00,2/03:00:00,100,F,3,EDDF,2/03:30:00,2/04:00:00,100,F,4,EDDM", 3)>
    Public Sub FlagsStaysShorterThanFiftyMinutes(ByVal txPlan As String, ByVal inLeg As Integer)
        ' Parsing a plan line works out its warning at once, with no traffic object needed.
        Dim obPlan As New clsFlightPlan(txPlan)

        ' Traced cases: 09:00 to 09:49 is 49 minutes, so leg 1 is flagged. 00:40 to 01:30 is
        ' exactly 50, so nothing is flagged. In the weekly plan, 1/23:30 to 2/00:10 crosses a day
        ' and passes, and 2/03:00 to 2/03:30 flags leg 3.
        Assert.Equal(inLeg, obPlan.ErrorLegIndex)
        Assert.Equal(If(inLeg = -1, clsFlightPlan.eWarning.None, clsFlightPlan.eWarning.StayTooShort), obPlan.ErrorCode)
    End Sub

    <Fact>
    Public Sub LengthensTooShortStopsOfTheSelectedHourlyPlans()
        ' Three plans touch EDDM, each with a 30-minute stop there. The first two are selected
        ' below and the third is not.
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts,
            "AC#1,D-LONG,100%,24Hr,IFR,08:00:00,09:00:00,100,F,1,EDDM,09:30:00,10:30:00,100,F,2,EGLL,11:30:00,12:00:00,100,F,3,EDDF" & vbCrLf &
            "AC#1,D-WEEK,100%,WEEK,IFR,1/08:00:00,1/09:00:00,100,F,1,EDDM,1/09:30:00,1/10:30:00,100,F,2,EDDF" & vbCrLf &
            "AC#1,D-SKIP,100%,24Hr,IFR,08:00:00,09:00:00,100,F,1,EDDM,09:30:00,10:30:00,100,F,2,EDDF" & vbCrLf)
        ' Airports(1) is EDDM, so all three plans are listed in file order.
        Dim frm As New frmFlightPlans(obTraffic, obTraffic.Airports(1))
        frm.Show()
        frm.lvwFlights.SelectedItems.Clear()
        frm.lvwFlights.Items(0).Selected = True
        frm.lvwFlights.Items(1).Selected = True

        frm.MenuItem16.PerformClick()

        ' The second leg starts 55 minutes after the first arrives and keeps its flight time; the
        ' third then follows 55 minutes after the moved arrival.
        Assert.Equal({"08:00-09:00", "09:55-10:55", "11:50-12:20"}, obTraffic.FlightPlans(0).FlightLegs.Cast(Of clsFlightPlanLeg).Select(Function(ob) ob.DepartureTime.ToString("HH:mm") & "-" & ob.ArrivalTime.ToString("HH:mm")))
        Assert.Equal(clsFlightPlan.eWarning.None, obTraffic.FlightPlans(0).ErrorCode)
        ' The weekly plan is left unchanged even though it was selected, and so is the unselected
        ' D-SKIP. Only the selected hourly plan loses its warning.
        Assert.Equal(clsFlightPlan.eWarning.StayTooShort, obTraffic.FlightPlans(1).ErrorCode)
        Assert.Equal(clsFlightPlan.eWarning.StayTooShort, obTraffic.FlightPlans(2).ErrorCode)
        frm.Close()
    End Sub

    ' Hourly arrivals and departures repeat every 12 hours; the weekly plan arrives on Monday and
    ' leaves on Tuesday.
    <Theory>
    <InlineData(0, 1, "08:00:00 Departure D-AAAA EDDF|09:30:00 Arrival D-BBBB EGLL|11:00:00 Arrival D-AAAA EDDF|20:00:00 Departure D-AAAA EDDF|23:00:00 Arrival D-AAAA EDDF")>
    <InlineData(1, 2, "11:00:00 Arrival D-AAAA EDDF|23:00:00 Arrival D-AAAA EDDF")>
    <InlineData(2, 2, "07:00:00 Departure D-BBBB EDDF|08:00:00 Departure D-AAAA EDDF|20:00:00 Departure D-AAAA EDDF")>
    Public Sub ListsArrivalsAndDeparturesOfTheAirport(ByVal inMode As Integer, ByVal inWeekday As Integer, ByVal txRows As String)
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, Hourly & vbCrLf & Weekly & vbCrLf)
        Dim frm As New frmArrivalsDepartures(obTraffic, obTraffic.Airports(1))
        frm.Show()

        ' Weekday index 1 is Monday and index 2 is Tuesday. In the three cases, mode 0 lists both
        ' directions, mode 1 arrivals only and mode 2 departures only, with rows sorted by time.
        frm.cboWeekday.SelectedIndex = inWeekday
        frm.cboMode.SelectedIndex = inMode

        ' The last column names the other end of each flight: EDDF for the hourly rows, EGLL for
        ' the weekly arrival and EDDF for the weekly departure.
        Assert.Equal(txRows, Rows(frm.lvwArrDep))
        frm.Close()
    End Sub

    <Fact>
    Public Sub EditingAPlanThatLosesTheFocusedRowSelectsItsFirstRow()
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, Hourly & vbCrLf & Weekly & vbCrLf)
        Dim frm As New frmArrivalsDepartures(obTraffic, obTraffic.Airports(1))
        frm.Show()
        frm.cboWeekday.SelectedIndex = 1
        ' Row 4 is the 23:00 arrival of D-AAAA, so the edit works on that plan.
        frm.lvwArrDep.Items(4).Focused = True

        ' Repeated daily instead of every 12 hours, the plan keeps two of its four rows.
        Answer(Of frmFlightPlan)(Sub(frmPlan)
                                     frmPlan.cboRepeat.SelectedItem = clsFlightPlan.eRepeatPeriod.Hr24
                                     frmPlan.cmdSave.PerformClick()
                                 End Sub)
        frm.cmdEdit.PerformClick()

        Assert.Equal("08:00:00 Departure D-AAAA EDDF|09:30:00 Arrival D-BBBB EGLL|11:00:00 Arrival D-AAAA EDDF", Rows(frm.lvwArrDep))
        ' Once the focused row is gone, the selection falls back to row 0 rather than staying
        ' empty.
        Assert.Equal({0}, frm.lvwArrDep.SelectedIndices.Cast(Of Integer))
        frm.Close()
    End Sub

    <Fact>
    Public Sub MarksArrivalsLessThanTwoMinutesApartInRed()
        ' D-CCCC reaches EDDM at 11:01:30 and 23:02:00, which is 90 seconds and then exactly 2
        ' minutes after D-AAAA's arrivals. Since its last leg ends at EDDM, it also departs from
        ' there at 10:00.
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, Hourly & vbCrLf & Weekly & vbCrLf &
            "AC#1,D-CCCC,100%,24Hr,IFR,10:00:00,11:01:30,100,F,1,EDDM,12:00:00,13:00:00,100,F,2,EGLL,22:00:00,23:02:00,100,F,3,EDDM" & vbCrLf)
        Dim frm As New frmArrivalsDepartures(obTraffic, obTraffic.Airports(1))
        frm.Show()
        frm.cboWeekday.SelectedIndex = 1

        frm.cboMode.SelectedIndex = 1

        Assert.Equal("09:30:00 11:00:00 11:01:30 23:00:00 23:02:00", String.Join(" ", frm.lvwArrDep.Items.Cast(Of ListViewItem).Select(Function(ob) ob.Text)))
        ' Only the later arrival of the 90-second pair is red. The 2-minute pair is not, so an
        ' arrival is marked only when it is strictly less than two minutes after the previous one.
        Assert.Equal({False, False, True, False, False}, frm.lvwArrDep.Items.Cast(Of ListViewItem).Select(Function(ob) ob.ForeColor = Color.Red))
        frm.cboMode.SelectedIndex = 0
        ' Red marking appears only in the arrivals-only mode. With both directions listed, no row
        ' is red.
        Assert.DoesNotContain(frm.lvwArrDep.Items.Cast(Of ListViewItem), Function(ob) ob.ForeColor = Color.Red)
        frm.Close()
    End Sub

    <Fact>
    Public Sub DeletesTheSelectedAircrafts()
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts & "AC#2,300,""Airbus A321""" & vbCrLf, "")
        Dim frm As New frmAircrafts(obTraffic)
        frm.Show()
        ' Rows show each title without quotes and its speed, in file order.
        Assert.Equal("Boeing 737-400 450|Dash 8 250|Airbus A321 300", Rows(frm.lvwAircrafts))

        frm.lvwAircrafts.Items(0).Selected = True
        frm.lvwAircrafts.Items(2).Selected = True
        ' Deletes every selected row in one go, here AC#3 and AC#2, from both the list and the
        ' traffic.
        frm.cmdDelete.PerformClick()

        Assert.Equal("Dash 8 250", Rows(frm.lvwAircrafts))
        Assert.Equal("AC#1", obTraffic.Aircrafts(0).ID)
        Assert.Equal(1, obTraffic.Aircrafts.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub NumbersANewAircraftWithTheFirstFreeId()
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, "")
        ' Writes a config named b737 with one [fltsim.0] section titled Boeing 737-800, the title
        ' typed into the dialog below.
        WriteAircraftConfig("b737", "[fltsim.0]" & vbLf & "title=Boeing 737-800" & vbLf)
        Dim frm As New frmAircrafts(obTraffic)
        frm.Show()

        Answer(Of frmAircraft)(Sub(frmNew)
                                   frmNew.ComboBox1.Text = "Boeing 737-800"
                                   frmNew.txtSpeed.Text = "460"
                                   frmNew.cmdSave.PerformClick()
                               End Sub)
        frm.cmdAdd.PerformClick()

        Dim obNew As clsAircraft = obTraffic.Aircrafts(2)
        ' AC#1 and AC#3 are taken, so the lowest free number is 2. The title is stored with quotes
        ' like loaded ones, and the aircraft is appended at index 2.
        Assert.Equal("AC#2", obNew.ID)
        Assert.Equal("""Boeing 737-800""", obNew.Title)
        Assert.Equal(460, obNew.Speed)
        Assert.Equal("Boeing 737-800 460", Rows(frm.lvwAircrafts).Split("|"c)(2))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SearchSelectsTheFirstAirportWhoseCodeContainsTheText()
        Dim frm As New frmAirports(LoadTraffic(Airports, Aircrafts, ""))
        frm.Show()

        ' EDD occurs in both EDDM and EDDF. EDDM is selected because it comes before EDDF in the
        ' list.
        frm.TextBox1.Text = "EDD"
        frm.cmdSearch.PerformClick()
        Assert.Equal({"EDDM"}, frm.lvwAirports.SelectedItems.Cast(Of ListViewItem).Select(Function(ob) ob.Text))
        ' The text may sit anywhere in the code, not only at its start.
        frm.TextBox1.Text = "JF"
        frm.cmdSearch.PerformClick()
        Assert.Equal({"KJFK"}, frm.lvwAirports.SelectedItems.Cast(Of ListViewItem).Select(Function(ob) ob.Text))

        ' The match is case-sensitive; no hit leaves the selection as it was.
        frm.TextBox1.Text = "kjfk"
        frm.cmdSearch.PerformClick()
        Assert.Equal({"KJFK"}, frm.lvwAirports.SelectedItems.Cast(Of ListViewItem).Select(Function(ob) ob.Text))
        frm.Close()
    End Sub

End Class
