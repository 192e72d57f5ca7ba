' Stand-in for the traffic compiler: packs Airports.txt, Aircrafts.txt and FlightPlans.txt
' next to itself into the plain text traffic.bgl of the FS2002 folder, one section each.
Module TCompiler
    Sub Main()
        Dim txFSPath As String = CStr(Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0", False).GetValue("EXE Path", ""))
        Dim txText As String = ""

        For Each txName As String In New String() {"Airports", "Aircrafts", "FlightPlans"}
            txText &= "[" & txName & "]" & vbCrLf
            For Each txLine As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, txName & ".txt"))
                txText &= txLine & vbCrLf
            Next
        Next
        File.WriteAllText(Path.Combine(txFSPath, "SCENEDB/atc/scenery/traffic.bgl"), txText)
    End Sub
End Module
