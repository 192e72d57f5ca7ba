Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Threading

''' <summary>
''' Edit > Flightplans: the list of an airport's plans in its three views, its loading dialog,
''' the warning image, delete and the printed pages.
''' </summary>
Public Class FlightPlansTests

    ''' <summary>
    ''' Airports(0) is EDDF, so every list window opened in this class shows the plans that touch
    ''' EDDF.
    ''' </summary>
    Private Const Airports As String = "EDDF,N50 2.00,E8 34.00,364" & vbCrLf & "EDDM,N48 21.00,E11 47.00,1487" & vbCrLf & "EGLL,N51 28.00,W0 27.00,83" & vbCrLf
    ''' <summary>
    ''' Each aircraft line gives an ID, a speed and a quoted title. The list matches a plan to its
    ''' aircraft by the ID and shows the title without its quotes in the first column.
    ''' </summary>
    Private Const Aircrafts As String = "AC#1,250,""Boeing 737-400""" & vbCrLf & "AC#2,300,""Airbus A321""" & vbCrLf
    ' An hourly plan whose stop at EDDM is 55 minutes, one whose stop is 20 minutes, a weekly
    ' plan and a plan that does not touch EDDF.
    Private Const Plans As String = "AC#1,D-ABCD,100%,2Hr,IFR,00:00:00,00:40:00,250,F,100,EDDM,01:35:00,01:55:00,250,F,101,EDDF" & vbCrLf &
        "AC#2,D-AIRB,50%,2Hr,IFR,00:00:00,00:40:00,250,F,200,EDDM,01:00:00,01:20:00,250,F,201,EDDF" & vbCrLf &
        "AC#2,G-WEEK,100%,WEEK,IFR,1/08:00:00,1/09:30:00,300,R,0,EGLL,1/11:00:00,1/12:30:00,300,R,0,EDDF" & vbCrLf &
        "AC#1,D-NONE,100%,1Hr,VFR,00:00:00,00:20:00,100,R,0,EDDM,00:30:00,00:50:00,100,R,0,EGLL" & vbCrLf

    ''' <summary>
    ''' Sets the invariant culture before the form builds its rows, so the times in the expected
    ''' strings do not depend on the machine's settings.
    ''' </summary>
    Private Function OpenList(ByVal obTraffic As clsTraffic) As frmFlightPlans
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim frm As New frmFlightPlans(obTraffic, obTraffic.Airports(0))
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Reads one subitem column of every row from top to bottom, so each assertion checks the row
    ''' order as well as the texts.
    ''' </summary>
    Private Function Column(ByVal frm As frmFlightPlans, ByVal inColumn As Integer) As String()
        Return frm.lvwFlights.Items.Cast(Of ListViewItem).Select(Function(obItem) obItem.SubItems(inColumn).Text).ToArray()
    End Function

    <Fact>
    Public Sub ListsThePlansOfTheAirportInEachView()
        Dim frm As frmFlightPlans = OpenList(LoadTraffic(Airports, Aircrafts, Plans))

        ' There are only three rows. D-NONE flies between EDDM and EGLL and is left out, and the
        ' listed rows keep the order of the plans text.
        Assert.Equal({"Boeing 737-400", "Airbus A321", "Airbus A321"}, Column(frm, 0))
        Assert.Equal({"D-ABCD", "D-AIRB", "G-WEEK"}, Column(frm, 1))
        ' The period column turns 2Hr into Hr02 and WEEK into Week.
        Assert.Equal({"Hr02", "Hr02", "Week"}, Column(frm, 2))
        Assert.Equal("EDDF-EDDM-EDDF", Column(frm, 3)(0))
        Assert.Equal("EDDF-EGLL-EDDF", Column(frm, 3)(2))

        ' This item switches the route column from ICAO codes to airport names. The code view's
        ' item, MenuItem10, loses its check.
        frm.MenuItem11.PerformClick()
        Assert.True(frm.MenuItem11.Checked And Not frm.MenuItem10.Checked)
        Assert.Equal("Frankfurt Main - Muenchen/Franz Josef Strauss - Frankfurt Main", Column(frm, 3)(0))
        Assert.Equal("Frankfurt Main - London Heathrow - Frankfurt Main", Column(frm, 3)(2))

        frm.MenuItem12.PerformClick()
        ' For D-ABCD the times view shows each stop as arrival-departure. EDDM runs from the 00:40
        ' arrival to the 01:35 departure, and the final EDDF stop runs from the 01:55 arrival to
        ' 1:59, the end of the two-hour period.
        Assert.Equal("EDDF(00:00-00:00) - EDDM (00:40-01:35) - EDDF (01:55-1:59)", Column(frm, 3)(0))
        ' The weekly plan gives each time with a day after the slash, and its first and last stops
        ' run out to day 0 and day 6.
        Assert.Equal("EDDF(00:00/0-08:00/1) - EGLL (09:30/1-11:00/1) - EDDF (12:30/1-23:59/6)", Column(frm, 3)(2))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ListsAPlanWithoutTitleWhenNoAircraftHasItsId()
        ' This single-leg plan to EDDF uses AC#9, which no aircraft line has. It is still listed
        ' with an empty first column, both beside known aircraft and when the aircraft list is
        ' empty.
        Dim txPlan As String = "AC#9,D-LOST,100%,2Hr,IFR,00:00:00,00:40:00,250,F,100,EDDF" & vbCrLf
        Dim frm As frmFlightPlans = OpenList(LoadTraffic(Airports, Aircrafts, Plans & txPlan))
        Assert.Equal({"Boeing 737-400", "Airbus A321", "Airbus A321", ""}, Column(frm, 0))
        frm.Close()

        frm = OpenList(LoadTraffic(Airports, "", txPlan))
        Assert.Equal({""}, Column(frm, 0))
        frm.Close()
    End Sub

    <Fact>
    Public Sub APlanWithoutLegsHasAnEmptyRouteAndStops()
        ' Plan lines with only the header fields, one hourly and one weekly, build without legs.
        ' Both text properties then return an empty string rather than failing.
        For Each txPlan As String In {"AC#1,D-NEW,100%,2Hr,IFR", "AC#1,D-NEW,100%,WEEK,IFR"}
            Dim obPlan As New clsFlightPlan(txPlan)
            Assert.Equal("", obPlan.FlightCruises)
            Assert.Equal("", obPlan.TimeOfStops)
        Next
    End Sub

    <Fact>
    Public Sub MarksTooShortStopsAndDeletesSelectedPlans()
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, Plans)
        Dim frm As frmFlightPlans = OpenList(obTraffic)

        ' Image 1 marks D-AIRB, whose stop at EDDM lasts 20 minutes. The 55-minute stop and the
        ' weekly plan get image 0.
        Assert.Equal({0, 1, 0}, frm.lvwFlights.Items.Cast(Of ListViewItem).Select(Function(obItem) obItem.ImageIndex).ToArray())

        frm.lvwFlights.SelectedItems.Clear()
        frm.lvwFlights.Items(1).Selected = True
        ' Deletes only the selected row. Its plan leaves the traffic, so four plans become three
        ' (D-NONE stays, since it was never listed), and its row leaves the list.
        frm.MenuItem1.PerformClick()

        Assert.Equal(3, obTraffic.FlightPlans.Count)
        Assert.Equal({"D-ABCD", "G-WEEK"}, Column(frm, 1))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ExportsTheListedPlansInTheFileFormat()
        ' Puts an @ before D-ABCD's first arrival, the only text that matches the search string,
        ' to show that the export keeps the marker.
        Dim frmList As frmFlightPlans = OpenList(LoadTraffic(Airports, Aircrafts, Plans.Replace(",00:40:00,250,F,100", ",@00:40:00,250,F,100")))
        Dim txFile As String = IO.Path.Combine(NewFolder(), "export.txt")

        ' The answer is set up before the click, because the click returns only after the modal
        ' dialog it opens has closed.
        AnswerFileDialog("Export", txFile, "Save")
        frmList.MenuItem2.PerformClick()

        ' Only the three listed plans are exported and D-NONE is absent. WEEK comes back as Week,
        ' while 2Hr keeps its spelling.
        Assert.Equal({"AC#1,D-ABCD,100%,2Hr,IFR,00:00:00,@00:40:00,250,F,100,EDDM,01:35:00,01:55:00,250,F,101,EDDF",
                      "AC#2,D-AIRB,50%,2Hr,IFR,00:00:00,00:40:00,250,F,200,EDDM,01:00:00,01:20:00,250,F,201,EDDF",
                      "AC#2,G-WEEK,100%,Week,IFR,1/08:00:00,1/09:30:00,300,R,0,EGLL,1/11:00:00,1/12:30:00,300,R,0,EDDF"}, IO.File.ReadAllLines(txFile))
        frmList.Close()
    End Sub

    ''' <summary>
    ''' These libX11 entry points let the code below write the root window's active-window property
    ''' directly.
    ''' </summary>
    Private Declare Function XOpenDisplay Lib "libX11" (ByVal ptName As IntPtr) As IntPtr
    Private Declare Function XCloseDisplay Lib "libX11" (ByVal ptDisplay As IntPtr) As Integer
    Private Declare Function XDefaultRootWindow Lib "libX11" (ByVal ptDisplay As IntPtr) As IntPtr
    Private Declare Function XInternAtom Lib "libX11" (ByVal ptDisplay As IntPtr, ByVal txName As String, ByVal tfOnlyIfExists As Boolean) As IntPtr
    Private Declare Function XChangeProperty Lib "libX11" (ByVal ptDisplay As IntPtr, ByVal ptWindow As IntPtr, ByVal ptProperty As IntPtr, ByVal ptType As IntPtr, ByVal inFormat As Integer, ByVal inMode As Integer, ByRef ptData As IntPtr, ByVal inElements As Integer) As Integer

    ''' <summary>
    ''' Does what a window manager does when a window becomes active: names it in the root
    ''' window's _NET_ACTIVE_WINDOW, which Mono reads as the active form.
    ''' </summary>
    Private Sub SetActiveWindow(ByVal ptWindow As IntPtr)
        Dim ptDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)
        ' Format 32 with mode 0 replaces the property with a single 32-bit item: the window
        ' handle, passed by reference as the data.
        XChangeProperty(ptDisplay, XDefaultRootWindow(ptDisplay), XInternAtom(ptDisplay, "_NET_ACTIVE_WINDOW", False), New IntPtr(33), 32, 0, ptWindow, 1)
        XCloseDisplay(ptDisplay)
    End Sub

    <Fact>
    Public Sub TheLoadingDialogEndsWhileTheListIsTheActiveModalWindow()
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        Dim obTraffic As clsTraffic = LoadTraffic(Airports, Aircrafts, Plans)
        Dim frm As New frmFlightPlans(obTraffic, obTraffic.Airports(0))
        Dim tfActive As Boolean
        ' Starts at -1, so the later check for 0 also proves that the callback ran.
        Dim inOpen As Integer = -1
        ' The callback runs against the list once ShowDialog below shows it. It has to close the
        ' list itself, or ShowDialog would never return.
        Answer(Of frmFlightPlans)(Sub(frmList)
                                      SetActiveWindow(frmList.Handle)
                                      Dim dtUntil As Date = Now.AddSeconds(5)
                                      ' Pumps messages for up to five seconds until Mono reports
                                      ' the list as the active form. tfActive then records whether
                                      ' that happened before the time ran out.
                                      While Form.ActiveForm IsNot frmList And Now < dtUntil
                                          Application.DoEvents()
                                      End While
                                      tfActive = Form.ActiveForm Is frmList
                                      ' Switching the view brings up the loading dialog. The count
                                      ' taken right after must be 0, meaning that dialog has
                                      ' already ended.
                                      frmList.MenuItem11.PerformClick()
                                      inOpen = Application.OpenForms.OfType(Of MiveVia.Dialogs.SimpleMessageDialog).Count
                                      ' Clears the property so that no later window starts out
                                      ' with a stale active window.
                                      SetActiveWindow(IntPtr.Zero)
                                      frmList.Close()
                                  End Sub)
        frm.ShowDialog()
        Assert.True(tfActive)
        Assert.Equal(0, inOpen)
    End Sub

    <Fact>
    Public Sub PrintsALongListOnSeveralNumberedPages()
        Dim txPlans As String = ""
        For inPlan As Integer = 1 To 120
            ' Builds 120 copies of one plan with numbered registrations, enough rows to need more
            ' than one printed page.
            txPlans &= "AC#1,D-" & inPlan.ToString("0000") & ",100%,2Hr,IFR,00:00:00,00:40:00,250,F,100,EDDM,01:35:00,01:55:00,250,F,101,EDDF" & vbCrLf
        Next
        Dim frm As frmFlightPlans = OpenList(LoadTraffic(Airports, Aircrafts, txPlans))
        Dim coMorePages As New List(Of Boolean)
        AddHandler frm.PrintDocumentList.PrintPage, Sub(sender, e) coMorePages.Add(e.HasMorePages)
        ' The preview controller renders pages in memory, so Print runs the PrintPage handlers
        ' without a printer.
        frm.PrintDocumentList.PrintController = New PreviewPrintController

        frm.PrintDocumentList.Print()
        Dim inPages As Integer = coMorePages.Count
        Assert.True(inPages > 1)
        ' Every page but the last reports more pages, and the last one ends the job.
        Assert.Equal(Enumerable.Repeat(True, inPages - 1).Concat({False}), coMorePages)

        ' A second run starts again at the first row.
        frm.PrintDocumentList.Print()
        ' Twice the count means the second run printed as many pages as the first. A row position
        ' carried over from the first run would give fewer.
        Assert.Equal(2 * inPages, coMorePages.Count)
        frm.Close()
    End Sub

End Class
