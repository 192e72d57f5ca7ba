Imports System.IO

''' <summary>
''' Aircraft titles and cruise speeds read from FS2002's aircraft.cfg files, as frmAircraft lists
''' them and looks the speed up with Get Speed.
''' </summary>
Public Class FSFolderTests

    <Fact>
    Public Sub ListsTheTitlesAndGetsTheSpeedOfOne()
        Dim obTraffic As clsTraffic = LoadTraffic("", "", "")
        WriteAircraftConfig("b737", "[fltsim.0]" & vbLf & "title=Boeing 737-800" & vbLf & "[fltsim.1]" & vbLf & "title= " & vbLf & "[General]" & vbLf & "Title=Boeing 737-800 Paint2" & vbLf & "cruise_speed = 447 //Knots" & vbLf)
        WriteAircraftConfig("c172", "[fltsim.0]" & vbLf & "title=Cessna Skyhawk" & vbLf)
        WriteAircraftConfig(Path.Combine("c172", "float"), "[fltsim.0]" & vbLf & "title=Cessna Floats" & vbLf & "cruise_speed=105" & vbLf)
        ' The last line ends without a line break.
        WriteAircraftConfig("dash8", "[General]" & vbLf & "cruise_speed=270 //Knots" & vbLf & "[fltsim.0]" & vbLf & "title=Dash 8")
        Dim frm As New frmAircraft(obTraffic)
        frm.Show()

        ' Blank titles are left out; a subfolder's titles come before its folder's.
        Assert.Equal({"Boeing 737-800", "Boeing 737-800 Paint2", "Cessna Floats", "Cessna Skyhawk", "Dash 8"}, frm.ComboBox1.Items.Cast(Of String))
        Dim taTitles() As String = obTraffic.GetAircrafts()
        Assert.True(Array.IndexOf(taTitles, "Cessna Floats") < Array.IndexOf(taTitles, "Cessna Skyhawk"))

        ' The title matches in any case; the file's first cruise_speed serves all its titles.
        frm.ComboBox1.Text = "boeing 737-800 paint2"
        frm.Button2.PerformClick()
        Assert.Equal("447", frm.txtSpeed.Text)
        frm.ComboBox1.Text = "Cessna Floats"
        frm.Button2.PerformClick()
        Assert.Equal("105", frm.txtSpeed.Text)
        frm.ComboBox1.Text = "Dash 8"
        frm.Button2.PerformClick()
        Assert.Equal("270", frm.txtSpeed.Text)

        ' A title without a speed gives 0, an empty or unknown one nothing, and Save needs a number.
        frm.ComboBox1.Text = "Cessna Skyhawk"
        frm.Button2.PerformClick()
        Assert.Equal("0", frm.txtSpeed.Text)
        frm.ComboBox1.Text = "Unknown"
        frm.Button2.PerformClick()
        Assert.Equal("", frm.txtSpeed.Text)
        Assert.False(frm.cmdSave.Enabled)
        Assert.Equal("", obTraffic.GetSpeedForPlane(""))
        frm.Close()
    End Sub

End Class
