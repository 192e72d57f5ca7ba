Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The main window: start with the Info box, decompile and compile through the stand-in tools,
''' the save question on decompile and close, repair of traffic.bgl and check for update.
''' </summary>
Public Class MainWindowTests

    ' Already in the form the program writes back, so a round trip gives the same text.
    Private Const Traffic As String = "[Airports]" & vbCrLf & "EDDF,N50* 2.00',E8* 34.00',364" & vbCrLf & "EGLL,N51* 28.65',W0* 27.68',83" & vbCrLf &
        "[Aircrafts]" & vbCrLf & "AC#1,447,""Boeing 737-800""" & vbCrLf & "AC#2,120,""Cessna 172""" & vbCrLf &
        "[FlightPlans]" & vbCrLf & "AC#1,D-ABCD,100%,12Hr,IFR,06:00:00,@07:05:00,330,F,101,EGLL,08:00:00,09:05:00,330,R,102,EDDF" & vbCrLf

    ''' <summary>
    ''' The program runs the tools from its own folder, which under the test host is the host's.
    ''' </summary>
    Private ReadOnly ProgramFolder As String = Path.GetDirectoryName(Application.ExecutablePath)

    ''' <summary>
    ''' Answers each modal dialog in turn by clicking the button with the next text; returns what
    ''' each showed: its type and the texts of its controls.
    ''' </summary>
    Private Function Answer(ByVal ParamArray txButtons() As String) As List(Of String)
        Dim coSeen As New List(Of String)
        Dim obTimer As New Timer With {.Interval = 100}
        AddHandler obTimer.Tick, Sub()
                                     Dim frm As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                     If Not frm.Modal Then Return
                                     coSeen.Add(frm.GetType().Name & ":" & String.Join("|", frm.Controls.Cast(Of Control).Select(Function(ctl) ctl.Text)))
                                     If coSeen.Count = txButtons.Length Then obTimer.Stop()
                                     frm.Controls.OfType(Of Button).First(Function(cmd) cmd.Text = txButtons(coSeen.Count - 1)).PerformClick()
                                 End Sub
        obTimer.Start()
        Return coSeen
    End Function

    ''' <summary>
    ''' Makes an FS2002 folder with txText as its traffic.bgl, puts the stand-in tools next to the
    ''' program and returns the path of traffic.bgl.
    ''' </summary>
    Private Function NewTrafficFile(ByVal txText As String) As String
        Dim txScenery As String = Path.Combine(NewFSFolder(), "SCENEDB", "atc", "scenery")
        ' Mono writes registry changes to disk only seconds later; the tools read them at once.
        Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0").Flush()
        Directory.CreateDirectory(txScenery)
        File.WriteAllText(Path.Combine(txScenery, "traffic.bgl"), txText)
        For Each txTool As String In {"TDecompiler.exe", "TCompiler.exe"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, txTool), Path.Combine(ProgramFolder, txTool), True)
        Next
        Return Path.Combine(txScenery, "traffic.bgl")
    End Function

    ''' <summary>
    ''' Deletes traffic.bgl and the text files of the last decompile, so that only the data in
    ''' memory can bring them back.
    ''' </summary>
    Private Sub DeleteFiles(ByVal txBgl As String)
        For Each txFile As String In {txBgl, Path.Combine(ProgramFolder, "Airports.txt"), Path.Combine(ProgramFolder, "Aircrafts.txt"), Path.Combine(ProgramFolder, "FlightPlans.txt")}
            File.Delete(txFile)
        Next
    End Sub

    <Fact>
    Public Sub StartsWithInfoThenDecompilesAndCompilesTheChangesBackWhenAsked()
        Dim txBgl As String = NewTrafficFile(Traffic)
        Dim frm As New frmMain
        Dim coSeen As List(Of String) = Answer("OK")
        frm.Show()
        Assert.StartsWith("frmInfo:MiveVia Traffic Planner 1.0.0|", coSeen.Single())
        Assert.False(frm.MenuItem4.Enabled)
        Assert.False(frm.MenuItem7.Visible)

        frm.MenuItem3.PerformClick()
        Assert.True(frm.MenuItem4.Enabled)
        Assert.True(frm.MenuItem7.Visible)

        ' Edit > Airports marks the database changed; decompiling then asks first, and Yes writes
        ' the loaded data and compiles them into a new traffic.bgl before decompiling it.
        coSeen = Answer("&Close", "Yes", "&Close", "Cancel", "Yes")
        frm.MenuItem8.PerformClick()
        DeleteFiles(txBgl)
        frm.MenuItem3.PerformClick()
        Assert.Equal("MessageBoxForm:Yes|No|Cancel", coSeen(1))
        Assert.Equal(Traffic, File.ReadAllText(txBgl))

        ' Closing with changes asks the same: Cancel keeps the window open, Yes compiles.
        frm.MenuItem8.PerformClick()
        DeleteFiles(txBgl)
        frm.Close()
        Assert.True(frm.Visible)
        Assert.False(File.Exists(txBgl))
        frm.Close()
        Assert.Equal({"MessageBoxForm:Yes|No|Cancel", "MessageBoxForm:Yes|No|Cancel"}, coSeen.Skip(3))
        Assert.Equal(Traffic, File.ReadAllText(txBgl))
    End Sub

    <Fact>
    Public Sub StartWithoutTheFSFolderShowsAMessageAndCloses()
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0").SetValue("EXE Path", Path.Combine(NewFolder(), "missing"))
        Dim frm As New frmMain
        Dim coSeen As List(Of String) = Answer("OK", "OK")

        frm.Show()
        Application.DoEvents()

        Assert.StartsWith("frmInfo:", coSeen(0))
        Assert.Equal("MessageBoxForm:OK", coSeen(1))
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub RepairCopiesTheBackupOrAfterYesTheOriginalOverTrafficBglAndDecompiles()
        Dim txBgl As String = NewTrafficFile("")
        Dim txOriginal As String = "[Airports]" & vbCrLf & "EDDM,N48* 21.23',E11* 47.17',1487" & vbCrLf & "[Aircrafts]" & vbCrLf & "[FlightPlans]" & vbCrLf
        File.WriteAllText(Path.ChangeExtension(txBgl, "sik"), Traffic)
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(txBgl), "traffic_ORIGINAL.bbb"), txOriginal)
        Dim frm As New frmMain
        DeleteFiles(txBgl) ' no text files left from an earlier test

        frm.MenuItem20.PerformClick()
        Assert.Equal(Traffic, File.ReadAllText(txBgl))
        Assert.Equal(2, File.ReadAllLines(Path.Combine(ProgramFolder, "Airports.txt")).Length)
        Assert.True(frm.MenuItem4.Enabled)

        Dim coSeen As List(Of String) = Answer("No", "Yes")
        frm.MenuItem21.PerformClick()
        Assert.Equal(Traffic, File.ReadAllText(txBgl))
        frm.MenuItem21.PerformClick()
        Assert.Equal({"MessageBoxForm:Yes|No", "MessageBoxForm:Yes|No"}, coSeen)
        Assert.Equal(txOriginal, File.ReadAllText(txBgl))
        Assert.Equal({"EDDM,N48* 21.23',E11* 47.17',1487"}, File.ReadAllLines(Path.Combine(ProgramFolder, "Airports.txt")))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CheckForUpdateOpensTheAddressWithMajorAndMinorVersion()
        Dim txFolder As String = NewFolder()
        Dim txLog As String = Path.Combine(txFolder, "url")
        File.WriteAllText(Path.Combine(txFolder, "explorer"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & txLog & ".tmp'; mv '" & txLog & ".tmp' '" & txLog & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(txFolder, "explorer")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", txFolder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim obVersion As Version = GetType(frmMain).Assembly.GetName().Version
        Dim frm As New frmMain

        frm.MenuItem17.PerformClick()

        For inWait As Integer = 1 To 50
            If File.Exists(txLog) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("http://www.trafficplanner.example/fs/fsupdate.php?major=" & obVersion.Major & "&minor=" & obVersion.Minor, File.ReadAllText(txLog).TrimEnd())
        frm.Dispose()
    End Sub

End Class
