' Main window of a tool for editing a simulator's air-traffic database. At startup it shows the
' info dialog, checks the registry for the simulator's install path and restores the saved window
' settings. Loading runs an external converter that writes three text files, then builds one
' shared clsTraffic from them. The editing dialogs and the import commands all work on that object
' and set ptfChanged. Saving writes the files back and runs the external compiler, and ptfChanged
' drives the save prompts before a reload and before closing.
Option Explicit On 

Imports System.IO

Public Class frmMain

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
        InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#Region "Main"
    ''' <summary>
    ''' STAThread keeps the UI thread single-threaded apartment, which Windows Forms needs for its
    ''' common dialogs such as OpenFileDialog.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmMain)
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objRegistry As Microsoft.Win32.RegistryKey

        ' Makes the executable's folder the working directory so that relative paths resolve
        ' there; the import handlers set it again after a file dialog.
        ChDir(Path.GetDirectoryName(Application.ExecutablePath))
        ' Reuses the About handler, so the info dialog appears at every start before the path
        ' check.
        MenuItem15_Click(sender, e)

        Try
            objRegistry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0", False)
            ' A missing key leaves objRegistry as Nothing and the GetValue call throws; a missing
            ' value or folder fails Exists and throws here. Both cases reach the same Catch.
            If IO.Directory.Exists(objRegistry.GetValue("EXE Path")) = False Then Throw New IO.DirectoryNotFoundException
            objRegistry.Close()
        Catch
            MsgBox("Flight Simulator Path not found!" & vbCrLf & "Edit the following Registrykey 'HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0' and insert a Valuestring 'EXE Path' with your FS2002 Path!", MsgBoxStyle.Critical)
            ' Closed once Load has returned: Mono fails when a form is disposed within its own Load.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try

        ' No database is loaded yet, so Save is disabled and MenuItem7 is hidden.
        Call CheckMenues()

        ' Paired with SaveSettings in frmMain_Closing under the same "TrafficPlanner" name.
        MiveVia.Libraries.Settings.Form.LoadSettings("TrafficPlanner", Me)
    End Sub

#End Region

    ''' <summary>
    ''' The in-memory database that every dialog and import works on; it stays Nothing until the
    ''' first load, and CheckMenues keys off it.
    ''' </summary>
    Private pobTraffic As clsTraffic = Nothing
    ''' <summary>
    ''' Set after any edit dialog or import, even if nothing actually changed; cleared only after a
    ''' load or a save.
    ''' </summary>
    Private ptfChanged As Boolean = False

#Region " Menueroutines "

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        If ptfChanged = True Then
            ' Yes saves the current data before reloading, No discards it, and Cancel leaves
            ' everything as it is.
            Select Case MsgBox("Do you want to save & compile first your changes?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case MsgBoxResult.Yes
                    MenuItem4_Click(sender, e)
                Case MsgBoxResult.Cancel
                    Return
                Case MsgBoxResult.No
            End Select
        End If
        Application.DoEvents()
        StatusBar1.Text = "Decompile FS2002 Database ..."
        ' Wait is True, so this call blocks until the converter exits and its text files are
        ' finished before clsTraffic reads them.
        Shell(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "TDecompiler.exe /np"), AppWinStyle.NormalFocus, True)
        StatusBar1.Text = ""
        Application.DoEvents()
        StatusBar1.Text = "Load Database to memory. This can take some time."
        ' All three files are read from the executable's folder, replacing any database already in
        ' memory.
        pobTraffic = New clsTraffic(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Airports.txt"), Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "Aircrafts.txt"), Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "FlightPlans.txt"))
        StatusBar1.Text = ""
        ' A freshly loaded database has no unsaved changes.
        ptfChanged = False
        Beep()
        Call CheckMenues()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Application.DoEvents()
        StatusBar1.Text = "Save Database and Compile FS2002 Database ..."
        ' The data is written out before the compiler starts, and the compiler is also waited on
        ' before the status is cleared.
        pobTraffic.SaveToFiles()
        Shell(Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "TCompiler.exe"), AppWinStyle.NormalFocus, True)
        StatusBar1.Text = ""
        Beep()
        Call CheckMenues()
        ptfChanged = False
    End Sub

    ''' <summary>
    ''' Saving is only possible, and MenuItem7 only shown, once a database is loaded; this is called
    ''' after every load and save.
    ''' </summary>
    Private Sub CheckMenues()
        MenuItem4.Enabled = Not IsNothing(pobTraffic)
        MenuItem7.Visible = Not IsNothing(pobTraffic)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Me.Close()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim dlgAirport As New frmAirports(pobTraffic)
        dlgAirport.ShowDialog()
        ' The flag is set however the dialog was closed.
        ptfChanged = True
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Dim dlgAircraft As New frmAircrafts(pobTraffic)
        dlgAircraft.ShowDialog()
        ptfChanged = True
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim dlgAirport As New frmSelectAirPort(pobTraffic)
        Dim dlgFlightplan As frmFlightPlans

        ' The flight-plan editor opens only after an airport is chosen with OK, and it edits the
        ' plans for that airport.
        If dlgAirport.ShowDialog = Windows.Forms.DialogResult.OK Then
            dlgFlightplan = New frmFlightPlans(pobTraffic, dlgAirport.AirportItem)
            dlgFlightplan.ShowDialog()
            ptfChanged = True
        End If

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ptfChanged = True Then
            ' Same three-way prompt as before a reload; Yes saves and compiles before the window
            ' closes.
            Select Case MsgBox("Do you want to save & compile first your changes?", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    MenuItem4_Click(sender, e)
                Case MsgBoxResult.Cancel
                    ' Cancelling the close keeps the form open and also skips saving the window
                    ' settings.
                    e.Cancel = True
                    Return
                Case MsgBoxResult.No
            End Select
        End If

        MiveVia.Libraries.Settings.Form.SaveSettings("TrafficPlanner", Me)
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Dim strLines As String
        Dim objReader As StreamReader

        OpenFileDialog1.Title = "Import FlightPlans"
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ptfChanged = True

            ' Each line of the chosen file becomes one clsFlightPlan; ReadLine returns Nothing at
            ' the end, so an empty file adds nothing but still sets ptfChanged.
            objReader = New StreamReader(OpenFileDialog1.FileName)
            strLines = objReader.ReadLine

            Do While IsNothing(strLines) = False
                Call pobTraffic.FlightPlans.Add(New clsFlightPlan(strLines))

                strLines = objReader.ReadLine
            Loop

            objReader.Close()
        End If

        ' The file dialog can change the working directory, so it is set back to the executable's
        ' folder.
        Call ChDir(Path.GetDirectoryName(Application.ExecutablePath))
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click

        Dim strLines As String
        Dim objReader As StreamReader
        Dim intStartPos As Integer

        OpenFileDialog1.Title = "Import Airports"
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ptfChanged = True
            objReader = New StreamReader(OpenFileDialog1.FileName)
            strLines = objReader.ReadLine

            ' Starts at 0 for each import and is passed to every clsAirport together with
            ' pobTraffic.ICAOFileText.
            intStartPos = 0
            Do While IsNothing(strLines) = False
                pobTraffic.Airports.Add(New clsAirport(strLines, pobTraffic.ICAOFileText, intStartPos))
                strLines = objReader.ReadLine
            Loop

            objReader.Close()
        End If

        Call ChDir(Path.GetDirectoryName(Application.ExecutablePath))
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Dim strLines As String
        Dim objReader As StreamReader

        OpenFileDialog1.Title = "Import Aircrafts"
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ptfChanged = True
            objReader = New StreamReader(OpenFileDialog1.FileName)
            strLines = objReader.ReadLine

            Do While IsNothing(strLines) = False
                ' One clsAircraft per line, appended to the loaded collection in file order.
                pobTraffic.Aircrafts.Add(New clsAircraft(strLines))

                strLines = objReader.ReadLine
            Loop
            objReader.Close()
        End If

        Call ChDir(Path.GetDirectoryName(Application.ExecutablePath))
    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        Dim dlgInfo As Dialogs.frmInfo

        ' Product name and version come from the assembly attributes, so the dialog always matches
        ' the build.
        dlgInfo = New Dialogs.frmInfo(System.Windows.Forms.Application.ProductName, System.Windows.Forms.Application.ProductVersion, _
                    "This is a freeware tool. You use it at your own risk. MiveVia takes no waranty of any damaged files (either programs and databases)." & vbCrLf & _
                    "MiveVia TrafficPlanner uses the FREEWARE Tool from Paul Fielder to decompile and compile the Flight Simulator Database." & vbCrLf & vbCrLf & _
                    "Enjoy TrafficPlanner!")
        dlgInfo.ShowDialog()
    End Sub


    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Dim strVersion() As String = System.Windows.Forms.Application.ProductVersion.Split(".".ToCharArray)
        ' Wait is False, so the browser opens without blocking the form.
        Shell("explorer ""http://www.trafficplanner.example/fs/fsupdate.php?major=" & strVersion(0) & "&minor=" & strVersion(1) & """", AppWinStyle.MinimizedFocus, False)
    End Sub

    ''' <summary>
    ''' Restores traffic.bgl from the traffic.sik copy in the same folder, overwriting it, then
    ''' reloads through the load handler so memory matches the restored file.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        Dim objRegistry As Microsoft.Win32.RegistryKey
        Dim strTraffic, strOriginal As String

        objRegistry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0", False)
        strTraffic = Path.Combine(CStr(objRegistry.GetValue("EXE Path", "")), "SCENEDB\atc\scenery\traffic.bgl")
        strOriginal = Path.Combine(CStr(objRegistry.GetValue("EXE Path", "")), "SCENEDB\atc\scenery\traffic.sik")
        objRegistry.Close()
        Try
            File.Copy(strOriginal, strTraffic, True)
            MenuItem3_Click(sender, e)
        Catch
            MsgBox("Copy failed!", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        Dim objRegistry As Microsoft.Win32.RegistryKey
        Dim strTraffic, strOriginal As String

        objRegistry = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0", False)
        strTraffic = Path.Combine(CStr(objRegistry.GetValue("EXE Path", "")), "SCENEDB\atc\scenery\traffic.bgl")
        strOriginal = Path.Combine(CStr(objRegistry.GetValue("EXE Path", "")), "SCENEDB\atc\scenery\traffic_ORIGINAL.bbb")
        objRegistry.Close()
        ' The reset replaces traffic.bgl with the traffic_ORIGINAL.bbb copy, but only after the
        ' user confirms, because this drops every added flight plan.
        If MsgBox("Delete all flight plans you added?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            Try
                File.Copy(strOriginal, strTraffic, True)
                ' The reload may first offer to save pending changes, and a save made there is
                ' overwritten only on a later reset.
                MenuItem3_Click(sender, e)
            Catch
                MsgBox("Copy failed!", MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub
#End Region

End Class
