Imports System.IO
Imports Microsoft.Win32

' WinForms under Mono runs its windows on one thread at a time: tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: an FS2002 folder that the registry value "EXE Path" points at, and a traffic
''' database loaded from text lines through clsTraffic's own loading constructor.
''' </summary>
Friend Module TestSupport

    Friend Const ICAONames As String = "EDDF=Frankfurt Main, Germany" & vbCrLf & "EDDM=Muenchen / Franz Josef Strauss, Germany" & vbCrLf & "EGLL=London Heathrow, United Kingdom" & vbCrLf

    Friend Function NewFolder() As String
        Dim txFolder As String = Path.Combine(Path.GetTempPath(), "tp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(txFolder)
        Return txFolder
    End Function

    ''' <summary>
    ''' Makes an FS2002 folder with WEATHER/icao name.cfg and an empty aircraft folder, and points
    ''' the registry value at it.
    ''' </summary>
    Friend Function NewFSFolder() As String
        Dim txFolder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(txFolder, "WEATHER"))
        Directory.CreateDirectory(Path.Combine(txFolder, "aircraft"))
        File.WriteAllText(Path.Combine(txFolder, "WEATHER", "icao name.cfg"), ICAONames)
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0").SetValue("EXE Path", txFolder)
        Return txFolder
    End Function

    ''' <summary>
    ''' Writes an aircraft.cfg, its lines ended by CR LF, into txFolder of the aircraft folder of the
    ''' FS2002 folder the registry value points at.
    ''' </summary>
    Friend Sub WriteAircraftConfig(ByVal txFolder As String, ByVal txText As String)
        Dim txFS As String = CStr(Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0").GetValue("EXE Path"))
        Directory.CreateDirectory(Path.Combine(txFS, "aircraft", txFolder))
        File.WriteAllText(Path.Combine(txFS, "aircraft", txFolder, "aircraft.cfg"), txText.Replace(vbLf, vbCrLf))
    End Sub

    ''' <summary>
    ''' Runs obAnswer from a timer tick, inside the modal loop, on the newest open form of type T
    ''' that fnIs accepts, once that dialog is open.
    ''' </summary>
    Friend Sub Answer(Of T As Form)(ByVal obAnswer As Action(Of T), Optional ByVal fnIs As Func(Of T, Boolean) = Nothing)
        Dim obTimer As New Timer With {.Interval = 200}
        AddHandler obTimer.Tick, Sub()
                                     Dim frm As T = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(ob) fnIs Is Nothing OrElse fnIs(ob))
                                     If frm Is Nothing Then Return
                                     obTimer.Stop()
                                     obAnswer(frm)
                                 End Sub
        obTimer.Start()
    End Sub

    ''' <summary>
    ''' Types a path into Mono's file dialog whose title starts with txTitle, and clicks txButton.
    ''' </summary>
    Friend Sub AnswerFileDialog(ByVal txTitle As String, ByVal txFile As String, ByVal txButton As String)
        Answer(Of Form)(Sub(frm)
                            Dim coControls As List(Of Control) = frm.Controls.Cast(Of Control).ToList()
                            coControls.OfType(Of ComboBox).First(Function(cbo) cbo.DropDownStyle = ComboBoxStyle.DropDown).Text = txFile
                            coControls.OfType(Of Button).First(Function(cmd) cmd.Text = txButton).PerformClick()
                        End Sub, Function(frm) frm.Text.StartsWith(txTitle))
    End Sub

    Friend Function LoadTraffic(ByVal txAirports As String, ByVal txAircrafts As String, ByVal txFlightPlans As String) As clsTraffic
        Dim txFolder As String = NewFolder()
        NewFSFolder()
        File.WriteAllText(Path.Combine(txFolder, "Airports.txt"), txAirports)
        File.WriteAllText(Path.Combine(txFolder, "Aircrafts.txt"), txAircrafts)
        File.WriteAllText(Path.Combine(txFolder, "FlightPlans.txt"), txFlightPlans)
        Return New clsTraffic(Path.Combine(txFolder, "Airports.txt"), Path.Combine(txFolder, "Aircrafts.txt"), Path.Combine(txFolder, "FlightPlans.txt"))
    End Function

End Module
