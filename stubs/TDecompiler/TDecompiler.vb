' Stand-in for the traffic decompiler: splits the plain text traffic.bgl of the FS2002 folder
' (sections [Airports], [Aircrafts], [FlightPlans]) into Airports.txt, Aircrafts.txt and
' FlightPlans.txt next to itself. The /np switch is accepted and ignored.
Module TDecompiler
    Sub Main()
        Dim txFSPath As String = CStr(Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0", False).GetValue("EXE Path", ""))
        Dim txFile As String = ""

        For Each txLine As String In File.ReadAllLines(Path.Combine(txFSPath, "SCENEDB/atc/scenery/traffic.bgl"))
            If txLine.StartsWith("[") Then
                txFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, txLine.Trim("[]".ToCharArray) & ".txt")
                File.WriteAllText(txFile, "")
            Else
                File.AppendAllText(txFile, txLine & vbCrLf)
            End If
        Next
    End Sub
End Module
