' Lists every flight plan in the shared traffic data that has at least one leg landing at the
' given airport. From that list the user can add, edit, delete, shift short stops, rename leg
' destinations, export to a text file and print. The Load handler rebuilds the list view from the
' traffic data and is called again after every change as the refresh step. Each list item's Tag
' keeps its flight plan, and the menu handlers read the plan back from there. penView decides what
' fills the fourth column. pinPrintItem and pinPageNumber carry the print position from one
' PrintPage call to the next and are reset in BeginPrint.
Imports System.Drawing.Printing
Imports System.IO
Imports MiveVia.Libraries.Settings

Public Class frmFlightPlans
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The traffic and airport references are stored before InitializeComponent and are read by
    ''' nearly every handler. The Load handler dereferences pobAirport right away, so a Nothing
    ''' airport would throw a NullReferenceException there.
    ''' </summary>
    Public Sub New(ByRef obTraffic As clsTraffic, ByRef obAirport As clsAirport)
        MyBase.New()

        pobTraffic = obTraffic
        pobAirport = obAirport

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region
    ''' <summary>
    ''' Selects the content of the fourth list column: the raw FlightCruises codes, the same stops
    ''' shown as airport names, or the plan's TimeOfStops text.
    ''' </summary>
    Private Enum eView
        ICAORoundtrip
        AirportRoundtrip
        StopDurations
    End Enum
    ''' <summary>
    ''' Index of the first list item the next printed page starts with. PrintPage moves it forward
    ''' and BeginPrint resets it to 0.
    ''' </summary>
    Private pinPrintItem As Integer = 0
    ''' <summary>
    ''' Number printed in the footer of the page being drawn. It goes up by one each time a page
    ''' overflows.
    ''' </summary>
    Private pinPageNumber As Integer = 1
    Private pobAirport As clsAirport = Nothing
    Private pobTraffic As clsTraffic = Nothing
    ''' <summary>
    ''' The raw ICAO roundtrip view is shown until one of the three view menu items changes it.
    ''' </summary>
    Private penView As eView = eView.ICAORoundtrip

    ''' <summary>
    ''' Runs on form load and again as the refresh after every edit. It clears the list and walks
    ''' all flight plans again, so changes to the shared traffic data appear without any separate
    ''' update step.
    ''' </summary>
    Private Sub frmFlightPlans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim obAircraft As clsAircraft
        Dim obFlightPlan As clsFlightPlan
        Dim obFlightPlanLeg As clsFlightPlanLeg

        lvwFlights.Items.Clear()

        Dim obProgress As New MiveVia.Dialogs.SimpleProgressDialog("Loading Flightplans for " & pobAirport.AirportName & " ...", "Loading Flightplans")
        Dim obLVI As ListViewItem = Nothing
        Dim inIndex As Integer = 0
        Dim blnAirportMatch As Boolean

        obFlightPlan = Nothing
        obFlightPlanLeg = Nothing

        ' The progress value uses floating division: plan 5 of 20 gives 25. With no plans the loop
        ' body never runs, so there is no division by zero.
        For inIndex = 0 To pobTraffic.FlightPlans.Count - 1
            obProgress.Progress = inIndex / pobTraffic.FlightPlans.Count * 100

            obFlightPlan = pobTraffic.FlightPlans.Item(inIndex)

            blnAirportMatch = False
            ' A plan qualifies as soon as any one of its legs has this airport's ICAO code as
            ' destination. The first hit ends the search.
            For Each obFlightPlanLeg In obFlightPlan.FlightLegs
                If obFlightPlanLeg.DestinationAirport = pobAirport.ICAOCode Then
                    blnAirportMatch = True
                    Exit For
                End If
            Next
            If blnAirportMatch Then

                Dim txTitle As String = ""
                For Each obAircraft In pobTraffic.Aircrafts
                    If obFlightPlan.AircraftID = obAircraft.ID Then txTitle = obAircraft.Title : Exit For
                Next

                ' The title comes from the first aircraft whose ID equals the plan's AircraftID,
                ' with double quotes removed; it stays empty when none matches.
                obLVI = lvwFlights.Items.Add(txTitle.Replace(ControlChars.Quote, ""))
                obLVI.SubItems.Add(obFlightPlan.AircraftRegistration)
                obLVI.SubItems.Add(obFlightPlan.RepeatPeriod.ToString)

                ' Only the fourth column depends on the chosen view. Title, registration and
                ' repeat period are always added first, so the column order stays the same.
                Select Case penView
                    Case eView.ICAORoundtrip
                        obLVI.SubItems.Add(obFlightPlan.FlightCruises)

                    Case eView.StopDurations
                        obLVI.SubItems.Add(obFlightPlan.TimeOfStops)

                    Case eView.AirportRoundtrip
                        ' Each "-"-separated code is replaced by the text between the first "="
                        ' and the next "," that follow the code's first occurrence in
                        ' ICAOFileText. " / " and " - " in that name are compacted. Codes not
                        ' found, and empty parts, stay as they are.
                        Dim saCruises() As String = obFlightPlan.FlightCruises.Split("-".ToCharArray)
                        Dim inNdx As Integer = 0
                        Dim intCharIndex As Integer
                        Dim intNameStartIndex As Integer
                        Dim intNameEndIndex As Integer
                        Dim stCruises As String = ""

                        For inNdx = 0 To saCruises.Length - 1
                            intCharIndex = pobTraffic.ICAOFileText.IndexOf(saCruises(inNdx))
                            If intCharIndex > -1 And saCruises(inNdx) <> "" Then
                                intNameStartIndex = pobTraffic.ICAOFileText.IndexOf("=", intCharIndex)
                                intNameEndIndex = pobTraffic.ICAOFileText.IndexOf(",", intNameStartIndex)
                                saCruises(inNdx) = pobTraffic.ICAOFileText.Substring(intNameStartIndex + 1, intNameEndIndex - (intNameStartIndex + 1)).Replace(" / ", "/").Replace(" - ", "-")
                            End If
                            ' Every part is prefixed with " - ", and Substring(3) then removes the
                            ' leading separator. An empty FlightCruises gives one empty part, so "
                            ' - " becomes "".
                            stCruises &= " - " & saCruises(inNdx)
                        Next
                        obLVI.SubItems.Add(stCruises.Substring(3).Trim)
                End Select

                ' Only the None and StayTooShort codes set an image index. Any other code leaves
                ' the item's image unchanged.
                Select Case obFlightPlan.ErrorCode
                    Case clsFlightPlan.eWarning.None
                        obLVI.ImageIndex = 0
                    Case clsFlightPlan.eWarning.StayTooShort
                        obLVI.ImageIndex = 1
                End Select
                ' The plan reference stored here is what delete, edit, export, rename and stop
                ' shifting work on.
                obLVI.Tag = obFlightPlan
            End If
        Next


        ' Focusing and selecting the first item means the edit command, which needs a FocusedItem,
        ' works right after loading.
        lvwFlights.Select()

        If lvwFlights.Items.Count > 0 Then
            lvwFlights.Items(0).Focused = True
            lvwFlights.Items(0).Selected = True
        End If

        obProgress.Close()

        ' Saved column and form settings are applied after filling. This happens on every refresh,
        ' not only at first load.
        Listview.LoadSettings("TrafficPlaner", Me, lvwFlights)
        Form.LoadSettings("TrafficPlaner", Me)
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The three view items behave like radio buttons: the chosen one is checked, the other two are
    ''' cleared, and the list is rebuilt in the new view.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        MenuItem11.Checked = True
        MenuItem12.Checked = False
        MenuItem10.Checked = False
        penView = eView.AirportRoundtrip
        Call Me.frmFlightPlans_Load(sender, e)
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        MenuItem10.Checked = True
        MenuItem12.Checked = False
        MenuItem11.Checked = False
        penView = eView.ICAORoundtrip
        Call Me.frmFlightPlans_Load(sender, e)
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        MenuItem12.Checked = True
        MenuItem11.Checked = False
        MenuItem10.Checked = False
        penView = eView.StopDurations
        Call Me.frmFlightPlans_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Removes each selected plan from the shared collection. The list is not rebuilt until after
    ''' the loop, so SelectedItems stays unchanged while it is being walked.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim inIndex As Integer = 0
        Dim obProgress As New MiveVia.Dialogs.SimpleProgressDialog("", "Delete Flight Plans")

        For inIndex = 0 To lvwFlights.SelectedItems.Count - 1
            obProgress.Progress = inIndex / lvwFlights.SelectedItems.Count * 100
            pobTraffic.FlightPlans.Remove(CType(lvwFlights.SelectedItems(inIndex).Tag, clsFlightPlan))
        Next
        obProgress.Close()


        Call frmFlightPlans_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Edit needs a focused item. The focused plan is handed to the dialog, and the list is
    ''' reloaded only when the dialog returns OK.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If lvwFlights.FocusedItem Is Nothing Then
            MsgBox("Please select first a Flightplan!", vbExclamation + vbOKOnly)
            Exit Sub
        End If
        With New frmFlightPlan(pobTraffic, pobAirport.ICAOCode, pobAirport)
            .FlightPlan = CType(lvwFlights.FocusedItem.Tag, clsFlightPlan)
            If .ShowDialog() = DialogResult.OK Then
                Call frmFlightPlans_Load(sender, e)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The dialog's plan is added to the shared collection only on OK. A cancelled dialog leaves
    ''' the traffic data untouched.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        With New frmFlightPlan(pobTraffic, pobAirport.ICAOCode, pobAirport)
            If .ShowDialog() = DialogResult.OK Then
                pobTraffic.FlightPlans.Add(.FlightPlan)
                Call frmFlightPlans_Load(sender, e)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The default file is "&lt;ICAO&gt;-Flightplans.txt" in the user's Personal folder. One line
    ''' is written per list item in list order, so only the plans shown for this airport are
    ''' exported.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        SaveFileDialog1.FileName = Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal), pobAirport.ICAOCode & "-Flightplans.txt")
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            Dim obProgress As New MiveVia.Dialogs.SimpleProgressDialog("Export Flightplans for this Airport ...", "Export Flightplans")
            Dim txtWriter As New StreamWriter(SaveFileDialog1.FileName)
            Dim obFlightPlan As clsFlightPlan
            Dim obLeg As clsFlightPlanLeg
            Dim obLVI As ListViewItem

            obFlightPlan = Nothing
            obLeg = Nothing
            obLVI = Nothing
            Dim inX As Integer = 0

            For Each obLVI In lvwFlights.Items
                obFlightPlan = CType(obLVI.Tag, clsFlightPlan)
                inX += 1
                obProgress.Progress = inX / lvwFlights.Items.Count * 100

                ' The line starts with aircraft ID, registration, traffic percent with a "%"
                ' suffix, repeat period and IFR/VFR. Enum names are rewritten so, for example,
                ' "Hr12" becomes "12Hr". Names without an "Hr" prefix are written unchanged.
                Dim stFlightPlan As String = obFlightPlan.AircraftID & "," & obFlightPlan.AircraftRegistration & "," & obFlightPlan.TrafficPercent.ToString & "%," & obFlightPlan.RepeatPeriod.ToString.Replace("Hr01", "1Hr").Replace("Hr02", "2Hr").Replace("Hr04", "4Hr").Replace("Hr06", "6Hr").Replace("Hr08", "8Hr").Replace("Hr12", "12Hr").Replace("Hr24", "24Hr") & "," & obFlightPlan.IFRVFR.ToString
                For Each obLeg In obFlightPlan.FlightLegs
                    ' Weekly plans prefix both times with the day number and "/". A fixed arrival
                    ' time gets "@" before the arrival field. Example: "1/08:00:00,@1/09:30:00,".
                    ' The call field is "R" for registration call signs and "F" otherwise.
                    If obFlightPlan.RepeatPeriod = clsFlightPlan.eRepeatPeriod.Week Then
                        If obLeg.FixedArrivalTime Then
                            stFlightPlan = stFlightPlan & "," & CInt(obLeg.DepartureDay).ToString & "/" & _
                                           obLeg.DepartureTime.ToString("HH:mm:ss") & ",@" & _
                                           CInt(obLeg.ArrivalDay).ToString & "/" & _
                                           obLeg.ArrivalTime.ToString("HH:mm:ss") & "," & _
                                           obLeg.Altitude.ToString & "," & _
                                           CStr(IIf(obLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F")) & "," & _
                                           obLeg.FlightNumber.ToString & "," & _
                                           obLeg.DestinationAirport
                        Else
                            stFlightPlan = stFlightPlan & "," & CInt(obLeg.DepartureDay).ToString & "/" & _
                                           obLeg.DepartureTime.ToString("HH:mm:ss") & "," & _
                                           CInt(obLeg.ArrivalDay).ToString & "/" & _
                                           obLeg.ArrivalTime.ToString("HH:mm:ss") & "," & _
                                           obLeg.Altitude.ToString & "," & _
                                           CStr(IIf(obLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F")) & "," & _
                                           obLeg.FlightNumber.ToString & "," & _
                                           obLeg.DestinationAirport
                        End If
                    Else
                        If obLeg.FixedArrivalTime Then
                            stFlightPlan = stFlightPlan & "," & _
                                           obLeg.DepartureTime.ToString("HH:mm:ss") & ",@" & _
                                           obLeg.ArrivalTime.ToString("HH:mm:ss") & "," & _
                                           obLeg.Altitude.ToString & "," & _
                                           CStr(IIf(obLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F")) & "," & _
                                           obLeg.FlightNumber.ToString & "," & _
                                           obLeg.DestinationAirport
                        Else
                            stFlightPlan = stFlightPlan & "," & _
                                           obLeg.DepartureTime.ToString("HH:mm:ss") & "," & _
                                           obLeg.ArrivalTime.ToString("HH:mm:ss") & "," & _
                                           obLeg.Altitude.ToString & "," & _
                                           CStr(IIf(obLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F")) & "," & _
                                           obLeg.FlightNumber.ToString & "," & _
                                           obLeg.DestinationAirport
                        End If
                    End If

                Next
                txtWriter.WriteLine(stFlightPlan)
            Next
            txtWriter.Close()
            obProgress.Close()
        End If
        ' Resets the working directory to the executable's folder. This runs whether or not the
        ' save dialog was confirmed.
        ChDir(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath))
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        ' The arrivals/departures dialog works on the same traffic data, so the list is rebuilt
        ' after it closes.
        Dim frmArrivalsDepartures As New frmArrivalsDepartures(pobTraffic, pobAirport)
        frmArrivalsDepartures.ShowDialog()
        Call frmFlightPlans_Load(sender, e)
    End Sub

    ''' <summary>
    ''' A double-click opens the editor only when the edit menu item is enabled.
    ''' </summary>
    Private Sub lvwFlights_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFlights.DoubleClick
        If MenuItem5.Enabled = True Then
            Call MenuItem5_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' For every selected plan, the matching object is found by reference in the shared collection.
    ''' Every leg whose destination equals the dialog's Source is then set to its Destination. A
    ''' plan that no longer lands at this airport drops out of the list on reload.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Dim inIndex As Integer
        Dim frmNameAirports As New frmNameAirports(pobTraffic)
        Dim obFP As clsFlightPlan
        Dim obItemFP As clsFlightPlan
        Dim obLeg As clsFlightPlanLeg

        If frmNameAirports.ShowDialog() = DialogResult.OK Then
            inIndex = 0
            For inIndex = 0 To lvwFlights.SelectedItems.Count - 1
                obItemFP = CType(lvwFlights.SelectedItems(inIndex).Tag, clsFlightPlan)
                obFP = Nothing
                obLeg = Nothing
                For Each obFP In pobTraffic.FlightPlans
                    If obFP Is obItemFP Then
                        For Each obLeg In obFP.FlightLegs
                            If obLeg.DestinationAirport = frmNameAirports.Source Then
                                obLeg.DestinationAirport = frmNameAirports.Destination
                            End If
                        Next
                        Exit For
                    End If
                Next

            Next
            Call frmFlightPlans_Load(sender, e)
        End If
    End Sub

    Private Sub lvwFlights_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwFlights.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Form and column settings are saved on closing, and the Load handler restores them.
    ''' </summary>
    Private Sub frmFlightPlans_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Form.SaveSettings("TrafficPlaner", Me)
        Listview.SaveSettings("TrafficPlaner", Me, lvwFlights)
    End Sub

    ''' <summary>
    ''' Only selected plans that are not weekly and are flagged StayTooShort are adjusted. Weekly
    ''' plans and unflagged plans are skipped.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Dim obFlightPlan As clsFlightPlan = Nothing
        Dim obLegPrevious As clsFlightPlanLeg = Nothing
        Dim obLeg As clsFlightPlanLeg = Nothing
        Dim inI As Integer = 0
        Dim obLVI As ListViewItem = Nothing

        For Each obLVI In lvwFlights.SelectedItems
            obFlightPlan = CType(obLVI.Tag, clsFlightPlan)

            If Not obFlightPlan.RepeatPeriod = clsFlightPlan.eRepeatPeriod.Week And obFlightPlan.ErrorCode = clsFlightPlan.eWarning.StayTooShort Then
                ' Each leg is checked against the leg before it (obLegPrevious), in order, so a shift
                ' made here is seen by the next pair. A gap of 50 minutes or less, including a
                ' departure before that arrival, moves the departure to 55 minutes after the
                ' earlier arrival. The arrival moves by the same amount, which keeps the flight
                ' time. Example: arrival 10:00, then a leg from 10:30 to 11:40, becomes 10:55 to
                ' 12:05.
                For inI = 1 To obFlightPlan.FlightLegs.Count - 1
                    obLegPrevious = obFlightPlan.FlightLegs.Item(inI - 1)
                    obLeg = obFlightPlan.FlightLegs.Item(inI)

                    If obLeg.DepartureTime.Subtract(obLegPrevious.ArrivalTime) <= New System.TimeSpan(0, 50, 0) Then
                        Dim dtOriginalOutTime = obLeg.DepartureTime
                        obLeg.DepartureTime = obLegPrevious.ArrivalTime.Add(New System.TimeSpan(0, 55, 0))
                        obLeg.ArrivalTime = obLeg.ArrivalTime.Add(obLeg.DepartureTime.Subtract(dtOriginalOutTime))
                    End If
                Next
            End If
        Next

        Call Me.frmFlightPlans_Load(sender, e)
    End Sub

    ''' <summary>
    ''' Draws the title, a bold header row with the first four column captions, then items starting
    ''' at pinPrintItem until the next row would reach the footer area. The page number goes at the
    ''' bottom right.
    ''' </summary>
    Private Sub PrintDocumentList_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocumentList.PrintPage
        Dim graphicsObj As Graphics = e.Graphics
        'Get string to print

        Dim stTitle As String = "Flight Plans: " & pobAirport.AirportName & " (" & pobAirport.ICAOCode & ")"

        Dim fontTitle As New Font("Arial", 14, FontStyle.Bold)
        Dim fontLine As Font

        Dim flLineHeight, flTitleHeight, flLeftStart As Single

        graphicsObj.DrawString(stTitle, fontTitle, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top)

        ' The row height is 1.2 times the height of "A" in 8-point Arial.
        flLineHeight = e.Graphics.MeasureString("A", New Font("Arial", 8, FontStyle.Regular)).Height * 1.2
        fontLine = New Font("Arial", 8, FontStyle.Regular)
        ' The header row sits below the top margin by 1.5 times the title's measured height.
        flTitleHeight = e.MarginBounds.Top + e.Graphics.MeasureString("Flight Plans: " & pobAirport.AirportName & " (" & pobAirport.ICAOCode & ")", New Font("Arial", 14, FontStyle.Bold)).Height * 1.5
        flLeftStart = e.MarginBounds.Left
        ' Column positions come from the widths of fixed runs of "A" (24, 11 and 5 characters),
        ' not from the list view's column widths.
        Dim flColumn1 As Single = flLeftStart + e.Graphics.MeasureString("AAAAAAAAAAAAAAAAAAAAAAAA", New Font("Arial", 8, FontStyle.Regular)).Width
        Dim flColumn2 As Single = flColumn1 + e.Graphics.MeasureString("AAAAAAAAAAA", New Font("Arial", 8, FontStyle.Regular)).Width
        Dim flColumn3 As Single = flColumn2 + e.Graphics.MeasureString("AAAAA", New Font("Arial", 8, FontStyle.Regular)).Width
        e.Graphics.DrawString(lvwFlights.Columns(0).Text, New Font(fontLine, FontStyle.Bold), Brushes.Black, flLeftStart, flTitleHeight)
        e.Graphics.DrawString(lvwFlights.Columns(1).Text, New Font(fontLine, FontStyle.Bold), Brushes.Black, flColumn1, flTitleHeight)
        e.Graphics.DrawString(lvwFlights.Columns(2).Text, New Font(fontLine, FontStyle.Bold), Brushes.Black, flColumn2, flTitleHeight)
        e.Graphics.DrawString(lvwFlights.Columns(3).Text, New Font(fontLine, FontStyle.Bold), Brushes.Black, flColumn3, flTitleHeight)

        'Print each line of the file.
        Dim obLVI As ListViewItem
        Dim inLine As Integer = 0
        For inLine = pinPrintItem To lvwFlights.Items.Count - 1
            obLVI = lvwFlights.Items.Item(inLine)

            ' The y position moves down before each row is drawn, so the first item lands one row
            ' below the header.
            flTitleHeight = flTitleHeight + flLineHeight
            ' When the row would cross the bottom margin less 1.5 footer heights, the page is
            ' closed. The current index is saved so this item is the first one printed on the next
            ' page.
            If flTitleHeight > e.MarginBounds.Bottom - e.Graphics.MeasureString("Page " & pinPageNumber.ToString, fontLine).Height * 1.5 Then
                'We have more lines to print
                e.Graphics.DrawString("Page " & pinPageNumber.ToString, fontLine, Brushes.Black, e.MarginBounds.Right - e.Graphics.MeasureString("Page " & pinPageNumber.ToString, fontLine).Width, e.MarginBounds.Bottom - e.Graphics.MeasureString("Page " & pinPageNumber.ToString, fontLine).Height)
                e.HasMorePages = True
                pinPrintItem = inLine
                pinPageNumber += 1
                Exit For
            End If

            e.Graphics.DrawString(obLVI.SubItems(0).Text, fontLine, Brushes.Black, flLeftStart, flTitleHeight)
            e.Graphics.DrawString(obLVI.SubItems(1).Text, fontLine, Brushes.Black, flColumn1, flTitleHeight)
            e.Graphics.DrawString(obLVI.SubItems(2).Text, fontLine, Brushes.Black, flColumn2, flTitleHeight)

            ' If the fourth column fits before the right margin, it is drawn as is. Otherwise it
            ' is rebuilt one character at a time with line breaks, kept 15 units inside the
            ' margin.
            If e.Graphics.MeasureString(obLVI.SubItems(3).Text, fontLine).Width + flColumn3 < e.MarginBounds.Right Then
                e.Graphics.DrawString(obLVI.SubItems(3).Text, fontLine, Brushes.Black, flColumn3, flTitleHeight)
            Else
                Dim stLine As String = ""
                Dim inLineFeeds As Integer = 0
                For Each c As Char In obLVI.SubItems(3).Text
                    If e.Graphics.MeasureString(stLine & c, fontLine).Width + flColumn3 > e.MarginBounds.Right - 15 Then
                        stLine &= ControlChars.CrLf & c
                        inLineFeeds += 1
                    Else
                        stLine &= c
                    End If
                Next
                e.Graphics.DrawString(stLine, fontLine, Brushes.Black, flColumn3, flTitleHeight)
                ' The y position moves down by the extra wrapped lines, so the next item starts
                ' below the last wrapped line.
                flTitleHeight += flLineHeight * inLineFeeds
            End If


        Next

        ' After a complete loop inLine equals Count, while Exit For leaves it smaller. That is how
        ' the last page is recognised. An empty list also reaches this branch and prints a single
        ' page.
        If inLine > lvwFlights.Items.Count - 1 Then
            'No more lines
            e.Graphics.DrawString("Page " & pinPageNumber.ToString, fontLine, Brushes.Black, e.MarginBounds.Right - e.Graphics.MeasureString("Page " & pinPageNumber.ToString, fontLine).Width, e.MarginBounds.Bottom - e.Graphics.MeasureString("Page " & pinPageNumber.ToString, fontLine).Height)
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Page setup comes first. The preview then runs the print events, and BeginPrint resets the
    ''' counters.
    ''' </summary>
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        PageSetupDialog1.Document = PrintDocumentList
        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            PrintPreviewDialog1.Document = PrintDocumentList
            PrintPreviewDialog1.Size = Me.Size
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterParent
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Resets position and page number so every preview or print run starts at item 0 on page 1.
    ''' </summary>
    Private Sub PrintDocumentList_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocumentList.BeginPrint
        pinPrintItem = 0
        pinPageNumber = 1
    End Sub

    Private Sub PrintDocumentList_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrintDocumentList.QueryPageSettings

    End Sub
End Class
