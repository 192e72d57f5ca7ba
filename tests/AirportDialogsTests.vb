''' <summary>
''' The airport dialogs: new and open an airport from Edit > Airports, the airport picker of a
''' flight leg and renaming an airport in the selected flight plans.
''' </summary>
Public Class AirportDialogsTests

    ''' <summary>
    ''' Airport lines give ICAO code, latitude, longitude and elevation. The trailing line break
    ''' lets constants be joined into one text, as in EDDF &amp; EDDM.
    ''' </summary>
    Private Const EDDF As String = "EDDF,N50 2.00,E8 34.00,364" & vbCrLf
    Private Const EDDM As String = "EDDM,N48 21.00,E11 47.00,1487" & vbCrLf

    <Fact>
    Public Sub NewAirportIsAddedWithItsNameFromTheICAOText()
        Dim obTraffic As clsTraffic = LoadTraffic(EDDF, "", "")
        Dim frm As New frmAirports(obTraffic)
        frm.Show()
        ' frmAirport gets no Airport here, so its Save builds a new clsAirport from the ICAO file
        ' text. Setting ICAOCode there also fills AirportName, which the asserts below check.
        Answer(Of frmAirport)(Sub(dlg)
                                  dlg.txtICAO.Text = "EGLL"
                                  dlg.txtLatitude.Text = "N51 28.00"
                                  dlg.txtLongitude.Text = "W0 27.00"
                                  dlg.txtElevation.Text = "83"
                                  dlg.cmdSave.PerformClick()
                              End Sub)
        frm.cmdAdd.PerformClick()

        ' EGLL follows EDDF, so it is index 1 both in Airports and in the list view.
        Assert.Equal(2, obTraffic.Airports.Count)
        Assert.Equal("London Heathrow, United Kingdom", obTraffic.Airports(1).AirportName)
        ' The name column holds the looked-up name, although only the code was typed.
        Assert.Equal({"EGLL", "London Heathrow, United Kingdom", "N51 28.00", "W0 27.00", "83"}, frm.lvwAirports.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(ob) ob.Text).ToArray())
        frm.Close()
    End Sub

    <Fact>
    Public Sub OpenedAirportIsChangedInPlace()
        Dim obTraffic As clsTraffic = LoadTraffic(EDDF & EDDM, "", "")
        ' Kept so that Assert.Same can show that Save edits this object rather than putting a new
        ' one in its place.
        Dim obAirport As clsAirport = obTraffic.Airports(1)
        Dim frm As New frmAirports(obTraffic)
        frm.Show()
        frm.lvwAirports.Items(1).Focused = True
        Answer(Of frmAirport)(Sub(dlg)
                                  dlg.txtICAO.Text = "EGLL"
                                  dlg.txtElevation.Text = "83"
                                  dlg.cmdSave.PerformClick()
                              End Sub)
        frm.cmdEdit.PerformClick()

        Assert.Same(obAirport, obTraffic.Airports(1))
        Assert.Equal("London Heathrow, United Kingdom", obAirport.AirportName)
        Assert.Equal(83, obAirport.Elevation)
        ' Latitude was not typed. The Airport setter filled the box from the object, and Save
        ' wrote the same value back.
        Assert.Equal("N48 21.00", obAirport.Latitude)
        Assert.Equal("EGLL", frm.lvwAirports.Items(1).Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub FlightLegTakesTheSelectedAirport()
        Dim obTraffic As clsTraffic = LoadTraffic(EDDF & EDDM, "", "")
        Dim frm As New frmFlightLeg(obTraffic, clsFlightPlan.eRepeatPeriod.Hr24)
        Dim txShortName As String = ""
        frm.Show()
        Answer(Of frmSelectAirPort)(Sub(dlg)
                                        ' The short name is read inside the answer, while the
                                        ' picker is still open. Row 0 is EDDF, the first airport
                                        ' loaded.
                                        txShortName = dlg.lvwAirports.Items(0).SubItems(1).Text
                                        ' Selecting a row raises SelectedIndexChanged, and Change
                                        ' then enables OK. PerformClick does nothing on a disabled
                                        ' button.
                                        dlg.lvwAirports.Items(1).Selected = True
                                        dlg.cmdOK.PerformClick()
                                    End Sub)
        frm.cmdSelectAirport.PerformClick()

        Assert.Equal("EDDM", frm.txtAirport.Text)
        Assert.Equal("Frankfurt Main", txShortName)
        frm.Close()
    End Sub

    <Fact>
    Public Sub RenameChangesTheLegsOfTheSelectedPlansOnly()
        Dim obTraffic As clsTraffic = LoadTraffic(EDDF & EDDM & "EGLL,N51 28.00,W0 27.00,83" & vbCrLf, "AC#1,250,""Boeing 737-400""" & vbCrLf,
            "AC#1,D-ABCD,100%,24Hr,IFR,08:00:00,09:00:00,250,F,100,EDDM,10:00:00,11:00:00,250,F,101,EDDF" & vbCrLf &
            "AC#1,D-ABCE,100%,24Hr,IFR,12:00:00,13:00:00,250,F,102,EDDM,14:00:00,15:00:00,250,F,103,EDDF" & vbCrLf)
        Dim frm As New frmFlightPlans(obTraffic, obTraffic.Airports(0))
        frm.Show()
        ' Only plan 0 is selected, found through its Tag rather than by row position.
        frm.lvwFlights.Items.Cast(Of ListViewItem).First(Function(ob) ob.Tag Is obTraffic.FlightPlans(0)).Selected = True
        Answer(Of frmNameAirports)(Sub(dlg)
                                       ' Setting SelectedItem raises SelectedIndexChanged, so OK
                                       ' is enabled once both codes are chosen.
                                       dlg.cboSource.SelectedItem = "EDDM"
                                       dlg.cboDestination.SelectedItem = "EGLL"
                                       dlg.cmdOK.PerformClick()
                                   End Sub)
        frm.MenuItem14.PerformClick()

        ' Plan 0's EDDM leg now goes to EGLL, while plan 1 was not selected and still lands at
        ' EDDM.
        Assert.Equal("EDDF-EGLL-EDDF", obTraffic.FlightPlans(0).FlightCruises)
        Assert.Equal("EDDF-EDDM-EDDF", obTraffic.FlightPlans(1).FlightCruises)
        frm.Close()
    End Sub

End Class
