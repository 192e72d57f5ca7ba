' Keeps a traffic database of airports, aircraft and flight plans in three ArrayList-backed
' collections. The path-taking constructor loads each collection from a text file with one record
' per line, and SaveToFiles writes all three back to the same paths. The constructor also reads an
' install folder from the registry value "EXE Path", which gives both the aircraft folder and the
' ICAO name text passed to each airport. The aircraft folder is walked recursively through its
' aircraft.cfg files, either to list every title or to find the cruise speed for one title.
Imports MiveVia.Dialogs.SimpleMessageDialog
Imports Microsoft.Win32
Imports System.IO

Public Class clsTraffic
#Region "Double Chained QL"

#Region "Variables"
    'Friend no cos ww is a singleton at the form level
    Private pcoAircrafts As New colAircrafts
    Private pcoAirports As New colAirports
    Private pcoFlightPlans As New colFlightPlans
#End Region
#Region "Properties"
    ''' <summary>
    ''' The setter replaces the whole collection, and SaveToFiles writes whichever collection is
    ''' current at that moment.
    ''' </summary>
    Public Property Aircrafts() As colAircrafts
        Get
            Return pcoAircrafts
        End Get
        Set(ByVal Value As colAircrafts)
            pcoAircrafts = Value
        End Set
    End Property

    Public Property Airports() As colAirports
        Get
            Return pcoAirports
        End Get
        Set(ByVal Value As colAirports)
            pcoAirports = Value
        End Set
    End Property

    Public Property FlightPlans() As colFlightPlans
        Get
            Return pcoFlightPlans
        End Get
        Set(ByVal Value As colFlightPlans)
            pcoFlightPlans = Value
        End Set
    End Property
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Leaves every file path and the aircraft folder as empty strings. Only the path-taking
    ''' constructor fills them in.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The three paths are stored for SaveToFiles. A path whose file does not exist leaves its
    ''' collection empty instead of raising an error.
    ''' </summary>
    Public Sub New(ByRef txAirportsPath As String, ByRef txAircraftsPath As String, ByRef txFlightPlansPath As String)
        MyBase.New()

        ' Load in memory
        Dim coLoadMessage As New MiveVia.Dialogs.SimpleMessageDialog("", "Loading Database to Memory ...")
        Dim txICAOText As String = ""
        Dim iStartPos As Integer = 0

        ' Opened read-only. Its "EXE Path" value is the root for both the aircraft folder and the
        ' ICAO file.
        Dim ckRegKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\8.0", False)
        ' If "EXE Path" is absent, the default "" makes this the relative path "aircraft".
        ptxAircraftFolder = Path.Combine(CStr(ckRegKey.GetValue("EXE Path", "")), "aircraft")
        ' When the file is absent, both txICAOText and ptxICAOFile stay "", and each airport
        ' receives empty ICAO text.
        If System.IO.File.Exists(Path.Combine(CStr(ckRegKey.GetValue("EXE Path", "")), "WEATHER\icao name.cfg")) = True Then
            Dim ioReader As New StreamReader(Path.Combine(CStr(ckRegKey.GetValue("EXE Path", "")), "WEATHER\icao name.cfg"))
            txICAOText = ioReader.ReadToEnd()
            ptxICAOFile = txICAOText
            ioReader.Close()
        End If
        ckRegKey.Close()

        ' These are the only places SaveToFiles takes its output paths from.
        ptxAircraftsFile = txAircraftsPath
        ptxAirportsFile = txAirportsPath
        ptxFlightPlansFile = txFlightPlansPath

        ' Airports
        If System.IO.File.Exists(txAirportsPath) = True Then
            Dim ioReader As New StreamReader(txAirportsPath)
            Dim txLine As String = ioReader.ReadLine()
            Dim iCounter As Integer = 0

            Do While IsNothing(txLine) = False
                ' Every airport gets the whole ICAO text and the same iStartPos variable, not a
                ' fresh copy per line.
                pcoAirports.Add(New clsAirport(txLine, txICAOText, iStartPos))
                iCounter = iCounter + 1
                If iCounter Mod 25 = 0 Then

                    coLoadMessage.Text = "Loading Airports in Memory" & " ..." & ChrW(13) & ChrW(10) & "(" & iCounter.ToString & " Airports loaded" & ")"
                End If
                txLine = ioReader.ReadLine()
            Loop
            ioReader.Close()
        End If

        ' Aircrafts
        If System.IO.File.Exists(txAircraftsPath) = True Then
            Dim ioReader As New StreamReader(txAircraftsPath)
            Dim txLine As String = ioReader.ReadLine()
            Dim iCycle As Integer = 0

            Do While IsNothing(txLine) = False
                ' Each line becomes one clsAircraft, which parses the line itself; blank lines are
                ' passed through as well.
                pcoAircrafts.Add(New clsAircraft(txLine))
                iCycle += 1
                ' Refreshes the progress text only on every 100th record, so totals below 100
                ' never show a count.
                If iCycle Mod 100 = 0 Then
                    coLoadMessage.Text = "Loading Aircrafts in Memory" & " ..." & ChrW(13) & ChrW(10) & "(" & iCycle.ToString & " Aircrafts loaded" & ")"
                End If
                txLine = ioReader.ReadLine()
            Loop
            ioReader.Close()
        End If

        ' FlightPlans
        If System.IO.File.Exists(txFlightPlansPath) = True Then
            Dim ioReader As New StreamReader(txFlightPlansPath)
            Dim txLine As String = ioReader.ReadLine()
            Dim iCycle As Integer = 0

            Do While IsNothing(txLine) = False
                ' One line makes one flight plan, legs included. This mirrors SaveToFiles, which
                ' writes each plan and its legs on a single line.
                pcoFlightPlans.Add(New clsFlightPlan(txLine))
                iCycle += 1
                If iCycle Mod 100 = 0 Then
                    coLoadMessage.Text = "Loading FlightPlans in Memory" & " ..." & ChrW(13) & ChrW(10) & "(" & iCycle.ToString & " Flightplans loaded" & ")"
                End If
                txLine = ioReader.ReadLine()
            Loop
            ioReader.Close()
        End If
        ' The dialog stays open for the whole load and is closed only after all three files have
        ' been read.
        coLoadMessage.Close()
    End Sub
#End Region
#Region "Methods"

#Region "Add"

#End Region

#Region "Insert"

#End Region

#Region "Remove"

#End Region

#Region "RemoveAt"

#End Region
    ''' <summary>
    ''' Rewrites the three files from memory. Aircraft and airports are sorted first, and each
    ''' plan's legs are sorted before that plan is written. Flight plans themselves keep their
    ''' collection order.
    ''' </summary>
    Public Sub SaveToFiles()
        Dim coNewAircraft As clsAircraft = Nothing
        Dim coNewAirport As clsAirport = Nothing
        Dim ioWriter As StreamWriter
        Dim txLine As String
        Dim coNewFlightPlan As clsFlightPlan = Nothing
        Dim coNewFlightPlanLeg As clsFlightPlanLeg = Nothing

        ' ArrayList.Sort uses each element's IComparable, so clsAircraft and clsAirport must
        ' implement it or the call throws.
        pcoAircrafts.Sort()
        pcoAirports.Sort()

        ' Aircrafts
        ioWriter = New StreamWriter(ptxAircraftsFile)
        If Not IsNothing(pcoAircrafts) Then
            For Each coNewAircraft In pcoAircrafts
                ' Writes the format ID,Speed,Title, one aircraft per line.
                ioWriter.WriteLine(coNewAircraft.ID & "," & coNewAircraft.Speed.ToString & "," & coNewAircraft.Title)
            Next
        End If
        ioWriter.Close()
        ' Airports
        ioWriter = New StreamWriter(ptxAirportsFile)
        If Not IsNothing(pcoAirports) Then
            For Each coNewAirport In pcoAirports
                ' Writes the format ICAO,Latitude,Longitude,Elevation, one airport per line.
                ioWriter.WriteLine(coNewAirport.ICAOCode & "," & coNewAirport.Latitude & "," & coNewAirport.Longitude & "," & coNewAirport.Elevation.ToString)
            Next
        End If
        ioWriter.Close()
        ' FlightPlans
        ioWriter = New StreamWriter(ptxFlightPlansFile)

        If Not IsNothing(pcoFlightPlans) Then
            For Each coNewFlightPlan In pcoFlightPlans
                ' Starts the plan line as AircraftID,Registration,Percent%,Period,IFRVFR. Period
                ' enum names such as Hr04 are rewritten to 4Hr and Hr12 to 12Hr. Any other name,
                ' such as Week, is written unchanged.
                txLine = coNewFlightPlan.AircraftID & "," & coNewFlightPlan.AircraftRegistration & "," & coNewFlightPlan.TrafficPercent.ToString & "%," & coNewFlightPlan.RepeatPeriod.ToString.Replace("Hr01", "1Hr").Replace("Hr02", "2Hr").Replace("Hr04", "4Hr").Replace("Hr06", "6Hr").Replace("Hr08", "8Hr").Replace("Hr12", "12Hr").Replace("Hr24", "24Hr") & "," & coNewFlightPlan.IFRVFR.ToString
                ' Sorts the plan's own leg collection in place, so the in-memory order changes
                ' too.
                coNewFlightPlan.FlightLegs.Sort()
                For Each coNewFlightPlanLeg In coNewFlightPlan.FlightLegs
                    ' Weekly plans prefix each time with a day number and a slash. Other periods
                    ' write bare times.
                    If coNewFlightPlan.RepeatPeriod = clsFlightPlan.eRepeatPeriod.Week Then
                        If coNewFlightPlanLeg.FixedArrivalTime = True Then
                            ' A fixed arrival time is marked by "@" before the arrival. For
                            ' example, day 1 at 08:30 to day 1 at 10:00 gives
                            ' ",1/08:30:00,@1/10:00:00,". Then come altitude, R (registration
                            ' call) or F (flight number call), flight number and destination.
                            txLine = txLine + "," & CInt(coNewFlightPlanLeg.DepartureDay).ToString + "/" + coNewFlightPlanLeg.DepartureTime.ToString("HH:mm:ss") + ",@" + CInt(coNewFlightPlanLeg.ArrivalDay).ToString + "/" + coNewFlightPlanLeg.ArrivalTime.ToString("HH:mm:ss") + "," + coNewFlightPlanLeg.Altitude.ToString + "," & IIf(coNewFlightPlanLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F") & "," + coNewFlightPlanLeg.FlightNumber.ToString + "," + coNewFlightPlanLeg.DestinationAirport
                        Else
                            ' Same fields as the fixed case, but the arrival has no "@".
                            txLine = txLine + "," + CInt(coNewFlightPlanLeg.DepartureDay).ToString + "/" + coNewFlightPlanLeg.DepartureTime.ToString("HH:mm:ss") + "," + CInt(coNewFlightPlanLeg.ArrivalDay).ToString + "/" + coNewFlightPlanLeg.ArrivalTime.ToString("HH:mm:ss") + "," + coNewFlightPlanLeg.Altitude.ToString + "," & IIf(coNewFlightPlanLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F") & "," + coNewFlightPlanLeg.FlightNumber.ToString + "," + coNewFlightPlanLeg.DestinationAirport
                        End If

                    Else
                        If coNewFlightPlanLeg.FixedArrivalTime = True Then
                            ' Non-weekly fixed arrival, for example ",08:30:00,@10:00:00,". It is
                            ' followed by the same altitude, call, number and destination fields.
                            txLine = txLine + "," + coNewFlightPlanLeg.DepartureTime.ToString("HH:mm:ss") + ",@" + coNewFlightPlanLeg.ArrivalTime.ToString("HH:mm:ss") + "," + coNewFlightPlanLeg.Altitude.ToString + "," & IIf(coNewFlightPlanLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F") & "," + coNewFlightPlanLeg.FlightNumber.ToString + "," + coNewFlightPlanLeg.DestinationAirport
                        Else
                            txLine = txLine + "," + coNewFlightPlanLeg.DepartureTime.ToString("HH:mm:ss") + "," + coNewFlightPlanLeg.ArrivalTime.ToString("HH:mm:ss") + "," + coNewFlightPlanLeg.Altitude.ToString + "," & IIf(coNewFlightPlanLeg.AircraftCall = clsFlightPlanLeg.eAircraftCall.AircraftRegistration, "R", "F") & "," + coNewFlightPlanLeg.FlightNumber.ToString + "," + coNewFlightPlanLeg.DestinationAirport
                        End If
                    End If
                Next
                ' Each plan and all its legs form a single line, which is the unit the constructor
                ' reads back as one clsFlightPlan.
                ioWriter.WriteLine(txLine)
            Next
        End If
        ioWriter.Close()
    End Sub

    ''' <summary>
    ''' Holds the ICAO text read in the constructor. Setting it does not change airports that were
    ''' already built.
    ''' </summary>
    Public Property ICAOFileText() As String
        Get
            Return ptxICAOFile
        End Get
        Set(ByVal Value As String)
            ptxICAOFile = Value
        End Set
    End Property

#End Region

#End Region
#Region "Aircraft Loading"
    ''' <summary>
    ''' The file paths are set only by the path-taking constructor and are used by SaveToFiles.
    ''' </summary>
    Dim ptxFlightPlansFile As String = ""
    Dim ptxICAOFile As String = ""
    Dim ptxAircraftsFile As String = ""
    Dim ptxAirportsFile As String = ""
    ''' <summary>
    ''' The aircraft folder is the root searched by GetAircrafts and GetSpeedForPlane.
    ''' </summary>
    Dim ptxAircraftFolder As String = ""
    ''' <summary>
    ''' Caches the last result of GetAircrafts for FSAircrafts.
    ''' </summary>
    Dim ptxTempAircrafts() As String = Nothing

    ''' <summary>
    ''' Collects every non-blank title from the aircraft folder tree, copies them into an array, and
    ''' caches that array. With no titles it returns Nothing, and the copy loop runs zero times.
    ''' </summary>
    Public Function GetAircrafts() As String()
        Dim coTitles As ArrayList = New ArrayList
        Dim txAircrafts() As String

        Call GetAircraftFiles(ptxAircraftFolder, coTitles)
        If coTitles.Count > 0 Then
            ' Sizes the array to Count - 1 because VB ReDim takes the upper bound, not the length.
            ReDim txAircrafts(coTitles.Count - 1)
        Else
            txAircrafts = Nothing
        End If

        Dim iCounter As Integer = 0

        For iCounter = 0 To coTitles.Count - 1
            txAircrafts(iCounter) = CStr(coTitles(iCounter))
        Next
        ptxTempAircrafts = txAircrafts
        Return txAircrafts
    End Function

    ''' <summary>
    ''' Scans the folder only while the cache is Nothing. If a scan finds no titles, the cache stays
    ''' Nothing and every read scans again.
    ''' </summary>
    Public ReadOnly Property FSAircrafts() As String()
        Get
            If IsNothing(ptxTempAircrafts) = True Then
                Call GetAircrafts()
            End If

            Return ptxTempAircrafts
        End Get
    End Property

    ''' <summary>
    ''' Returns "" at once for an empty name. Otherwise it returns the first cruise speed found for
    ''' that title, or "" when no aircraft.cfg has a matching title.
    ''' </summary>
    Public Function GetSpeedForPlane(ByRef txPlaneName As String) As String
        Dim txSpeed As String = ""

        If txPlaneName = "" Then
            Return ""
        End If

        Call GetSpeedForPlaneFiles(ptxAircraftFolder, txPlaneName, txSpeed)
        Return txSpeed
    End Function

    ''' <summary>
    ''' Searches depth-first. In each subdirectory it checks that directory's aircraft.cfg, then
    ''' recurses into it. A speed found deeper stops the outer loops at their next length check,
    ''' because txSpeed is shared ByRef.
    ''' </summary>
    Private Sub GetSpeedForPlaneFiles(ByRef txDirectory As String, ByRef txPlane As String, ByRef txSpeed As String)
        Dim txFiles() As String
        Dim txDirectories() As String

        txDirectories = Directory.GetDirectories(txDirectory)
        For Each txNewDirectory As String In txDirectories
            ' Only subdirectories of txDirectory are searched. An aircraft.cfg placed directly in
            ' the root folder is not read.
            txFiles = Directory.GetFiles(txNewDirectory, "aircraft.cfg")
            For Each txNewFile As String In txFiles
                Dim ioreader As New StreamReader(txNewFile)
                Dim txContent As String = ioreader.ReadToEnd()
                ioreader.Close()
                Dim txLowerContent As String = txContent.ToLower
                Dim iLineFeedPos As Integer
                ' Positions are taken from the lowercased copy so that "Title=" also matches.
                ' Substrings come from the original text, which is the same length.
                Dim iPos As Integer = txLowerContent.IndexOf("title=")

                Do While iPos > -1
                    ' A line ends at the first CR or LF, so with CRLF endings the title stops
                    ' before the CR.
                    iLineFeedPos = txContent.IndexOfAny((ChrW(13) & ChrW(10)).ToCharArray, iPos)
                    If iLineFeedPos = -1 Then iLineFeedPos = txContent.Length
                    ' The title is the text between "title=" and the line end, compared
                    ' case-insensitively and without trimming.
                    If txPlane.ToLower = txContent.Substring(iPos + 6, iLineFeedPos - (iPos + 6)).ToLower Then
                        ' Searches for cruise_speed from the start of the file, not from the
                        ' matched title. The first cruise_speed entry in the file is therefore
                        ' used, whichever title matched.
                        iPos = txLowerContent.IndexOf("cruise_speed")
                        If iPos > -1 Then
                            iPos = txLowerContent.IndexOf("=", iPos + 1)
                            iLineFeedPos = txLowerContent.IndexOfAny((ChrW(13) & ChrW(10)).ToCharArray, iPos)
                            If iLineFeedPos = -1 Then iLineFeedPos = txContent.Length
                            ' Takes the text after "=" up to the line end. For example,
                            ' "cruise_speed= 120 // knots" gives " 120 // knots", and cutting
                            ' before "//" at index 5 and trimming leaves "120".
                            txSpeed = txContent.Substring(iPos + 1, iLineFeedPos - (iPos + 1))
                            iPos = txSpeed.IndexOf("//")
                            ' Only values with a "//" remark are trimmed. Without one, the value
                            ' is returned with any surrounding spaces.
                            If iPos > -1 Then
                                txSpeed = txSpeed.Substring(0, iPos).Trim
                            End If
                        Else
                            ' A matching title in a file with no cruise_speed entry yields "0".
                            ' This counts as found and ends the search.
                            txSpeed = "0"
                        End If

                    End If
                    If txSpeed.Length > 0 Then
                        Exit Do
                    End If
                    ' Continues from the end of the current line, so the same "title=" is never
                    ' matched twice.
                    iPos = txLowerContent.IndexOf("title=", iLineFeedPos)
                Loop
                If txSpeed.Length > 0 Then
                    Exit For
                End If
            Next
            If txSpeed.Length > 0 Then
                Exit For
            End If
            ' Recurses only after this directory's files are checked, so a shallower match is
            ' preferred on each branch.
            Call GetSpeedForPlaneFiles(txNewDirectory, txPlane, txSpeed)
        Next
    End Sub

    ''' <summary>
    ''' Adds every title from each aircraft.cfg below txDirectory. Deeper directories are visited
    ''' before the current one's files, which decides the order of the resulting list. Duplicate
    ''' titles are kept.
    ''' </summary>
    Private Sub GetAircraftFiles(ByRef txDirectory As String, ByRef coTitles As ArrayList)
        Dim txFiles() As String
        Dim txDirectories() As String

        txDirectories = Directory.GetDirectories(txDirectory)
        For Each txNewDirectory As String In txDirectories
            Call GetAircraftFiles(txNewDirectory, coTitles)
            txFiles = Directory.GetFiles(txNewDirectory, "aircraft.cfg")
            For Each txNewFile As String In txFiles
                Dim ioreader As New StreamReader(txNewFile)
                Dim txContent As String = ioreader.ReadToEnd()
                ioreader.Close()
                Dim txLowerContent As String = txContent.ToLower
                Dim iLineFeedPos As Integer
                Dim iPos As Integer = txLowerContent.IndexOf("title=")
                Do While iPos > -1
                    iLineFeedPos = txContent.IndexOfAny((ChrW(13) & ChrW(10)).ToCharArray, iPos)
                    If iLineFeedPos = -1 Then iLineFeedPos = txContent.Length
                    ' The title is trimmed and blank titles are skipped. For example, "title=  My
                    ' Plane " adds "My Plane", and "title=" adds nothing.
                    If txContent.Substring(iPos + 6, iLineFeedPos - (iPos + 6)).Trim.Length > 0 Then coTitles.Add(txContent.Substring(iPos + 6, iLineFeedPos - (iPos + 6)).Trim)
                    iPos = txLowerContent.IndexOf("title=", iLineFeedPos)
                Loop
            Next
        Next
    End Sub
#End Region
End Class

#Region "colAircrafts"
''' <summary>
''' Typed wrapper over an ArrayList of clsAircraft. The indexer, Add, Insert and Remove map directly
''' to the list, and the ICollection members let it be used in For Each and CopyTo.
''' </summary>
Public Class colAircrafts
    Implements ICollection
    Private pcoAircrafts As ArrayList = New ArrayList

#Region "properties"

    ' Indexed property.
    Default Public ReadOnly Property Item(ByVal index As Integer) As clsAircraft
        Get
            Return Me.pcoAircrafts.Item(index)
        End Get
    End Property
#End Region

#Region "Methods"
    ' Implementation of the ICollection class.
    Public Function Add(ByVal Aircraft As clsAircraft) As Integer
        Return Me.pcoAircrafts.Add(Aircraft)
    End Function

    Public Sub Insert(ByVal index As Integer, ByRef Aircraft As clsAircraft)
        Me.pcoAircrafts.Insert(index, Aircraft)
    End Sub

    Public Sub Remove(ByRef Aircraft As clsAircraft)
        Me.pcoAircrafts.Remove(Aircraft)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        Me.pcoAircrafts.RemoveAt(index)
    End Sub

    Public Function IndexOf(ByRef Aircraft As clsAircraft) As Integer
        Return Me.pcoAircrafts.IndexOf(Aircraft)
    End Function

    ' ICollection interface members.
    Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
        Get
            ' Returns the wrapper itself as the lock object.
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Replaces the item in place at its current position. The source must be in the list;
    ''' otherwise IndexOf gives -1 and RemoveAt throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Replace(ByRef SourceAircraft As clsAircraft, ByRef DestAircraft As clsAircraft)
        Dim index As Integer

        index = Me.IndexOf(SourceAircraft)
        Me.Replace(index, DestAircraft)
    End Sub

    ''' <summary>
    ''' Removes and then inserts at the same index, so the other items keep their positions. The
    ''' index must be below Count.
    ''' </summary>
    Public Sub Replace(ByVal index As Integer, ByRef Aircraft As clsAircraft)
        Me.pcoAircrafts.RemoveAt(index)
        Me.pcoAircrafts.Insert(index, Aircraft)
    End Sub

    Public Sub Sort()
        ' ArrayList.Sort compares items through IComparable and reorders them in place.
        Me.pcoAircrafts.Sort()
    End Sub

    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements ICollection.CopyTo
        Me.pcoAircrafts.CopyTo(array, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Return Me.pcoAircrafts.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements ICollection.GetEnumerator
        Return Me.pcoAircrafts.GetEnumerator
    End Function

    ''' <summary>
    ''' Always reports False, whereas the leg and plan collections ask their ArrayList.
    ''' </summary>
    Public ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property
#End Region
End Class
#End Region

#Region "colAirports"
''' <summary>
''' Same wrapper pattern as colAircrafts, over clsAirport items.
''' </summary>
Public Class colAirports
    Implements ICollection
    Private pcoAirports As ArrayList = New ArrayList

#Region "properties"

    ' Indexed property.
    Default Public ReadOnly Property Item(ByVal index As Integer) As clsAirport
        Get
            Return Me.pcoAirports.Item(index)
        End Get
    End Property
#End Region

#Region "Methods"
    ' Implementation of the ICollection class.
    Public Function Add(ByVal Airport As clsAirport) As Integer
        Return Me.pcoAirports.Add(Airport)
    End Function

    Public Sub Insert(ByVal index As Integer, ByRef Airport As clsAirport)
        Me.pcoAirports.Insert(index, Airport)
    End Sub

    Public Sub Remove(ByRef Airport As clsAirport)
        Me.pcoAirports.Remove(Airport)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        Me.pcoAirports.RemoveAt(index)
    End Sub

    Public Function IndexOf(ByRef Airport As clsAirport) As Integer
        Return Me.pcoAirports.IndexOf(Airport)
    End Function

    ' ICollection interface members.
    Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Keeps the airport's position. An airport not in the list makes RemoveAt throw with index -1.
    ''' </summary>
    Public Sub Replace(ByRef SourceAirport As clsAirport, ByRef DestAirport As clsAirport)
        Dim index As Integer

        index = Me.IndexOf(SourceAirport)
        Me.Replace(index, DestAirport)
    End Sub

    Public Sub Replace(ByVal index As Integer, ByRef Airport As clsAirport)
        Me.pcoAirports.RemoveAt(index)
        Me.pcoAirports.Insert(index, Airport)
    End Sub

    Public Sub Sort()
        ' Called by SaveToFiles so that airports are written in their comparison order.
        Me.pcoAirports.Sort()
    End Sub

    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements ICollection.CopyTo
        Me.pcoAirports.CopyTo(array, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            Return Me.pcoAirports.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements ICollection.GetEnumerator
        Return Me.pcoAirports.GetEnumerator
    End Function

    Public ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property
#End Region
End Class
#End Region

#Region "colFlightPlanLegs"
''' <summary>
''' Same wrapper pattern, holding the legs of one flight plan. SaveToFiles sorts it before writing
''' each plan's line.
''' </summary>
Public Class colFlightPlanLegs
    Implements ICollection
    Private pcoFlightPlanLegs As ArrayList = New ArrayList

#Region "Properties"
    Default Public ReadOnly Property Item(ByVal index As Integer) As clsFlightPlanLeg
        Get
            Return Me.pcoFlightPlanLegs.Item(index)
        End Get
    End Property
#End Region

#Region "Methods"
    ' Implementation of the ICollection class.
    Public Function Add(ByVal FlightPlanLeg As clsFlightPlanLeg) As Integer
        Return Me.pcoFlightPlanLegs.Add(FlightPlanLeg)
    End Function

    Public Sub Insert(ByVal index As Integer, ByRef FlightPlanLeg As clsFlightPlanLeg)
        Me.pcoFlightPlanLegs.Insert(index, FlightPlanLeg)
    End Sub

    Public Sub Remove(ByRef FlightPlanLeg As clsFlightPlanLeg)
        Me.pcoFlightPlanLegs.Remove(FlightPlanLeg)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        Me.pcoFlightPlanLegs.RemoveAt(index)
    End Sub

    Public Function IndexOf(ByRef FlightPlanLeg As clsFlightPlanLeg) As Integer
        Return Me.pcoFlightPlanLegs.IndexOf(FlightPlanLeg)
    End Function

    ' ICollection interface members.
    Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
        Get
            Return Me
        End Get
    End Property

    Public Sub Replace(ByRef SourceFlightPlanLeg As clsFlightPlanLeg, ByRef DestFlightPlanLeg As clsFlightPlanLeg)
        Dim index As Integer

        index = Me.IndexOf(SourceFlightPlanLeg)
        ' A leg not in the collection makes IndexOf return -1, and the indexed Replace then
        ' throws.
        Me.Replace(index, DestFlightPlanLeg)
    End Sub

    Public Sub Replace(ByVal index As Integer, ByRef FlightPlanLeg As clsFlightPlanLeg)
        Me.pcoFlightPlanLegs.RemoveAt(index)
        Me.pcoFlightPlanLegs.Insert(index, FlightPlanLeg)
    End Sub

    Public Sub Sort()
        ' Sorts legs in place through IComparable. The order set here is the order in which legs
        ' appear on the saved line.
        Me.pcoFlightPlanLegs.Sort()
    End Sub

    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        Me.pcoFlightPlanLegs.CopyTo(array, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return Me.pcoFlightPlanLegs.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.ICollection.GetEnumerator
        Return Me.pcoFlightPlanLegs.GetEnumerator
    End Function

    Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            ' Passes through the ArrayList's own flag instead of returning a constant.
            Return Me.pcoFlightPlanLegs.IsSynchronized
        End Get
    End Property
#End Region
End Class
#End Region

#Region "colFlightPlans"
''' <summary>
''' Same wrapper pattern over clsFlightPlan items. Each item is one line of the flight plans file.
''' </summary>
Public Class colFlightPlans
    Implements ICollection
    Private pcoFlightPlans As ArrayList = New ArrayList

#Region "Properties"
    Default Public ReadOnly Property Item(ByVal index As Integer) As clsFlightPlan
        Get
            Return Me.pcoFlightPlans.Item(index)
        End Get
    End Property
#End Region

#Region "Methods"
    ' Implementation of the ICollection class.
    Public Function Add(ByVal FlightPlan As clsFlightPlan) As Integer
        Return Me.pcoFlightPlans.Add(FlightPlan)
    End Function

    Public Sub Insert(ByVal index As Integer, ByRef FlightPlan As clsFlightPlan)
        Me.pcoFlightPlans.Insert(index, FlightPlan)
    End Sub

    Public Sub Remove(ByRef FlightPlan As clsFlightPlan)
        Me.pcoFlightPlans.Remove(FlightPlan)
    End Sub

    Public Sub RemoveAt(ByVal index As Integer)
        Me.pcoFlightPlans.RemoveAt(index)
    End Sub

    Public Function IndexOf(ByRef FlightPlan As clsFlightPlan) As Integer
        Return Me.pcoFlightPlans.IndexOf(FlightPlan)
    End Function

    ' ICollection interface members.
    Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
        Get
            Return Me
        End Get
    End Property

    Public Sub Replace(ByRef SourceFlightPlan As clsFlightPlan, ByRef DestFlightPlan As clsFlightPlan)
        Dim index As Integer

        index = Me.IndexOf(SourceFlightPlan)
        ' Keeps the plan at its position. The source must be present, or the -1 index makes
        ' RemoveAt throw.
        Me.Replace(index, DestFlightPlan)
    End Sub

    Public Sub Replace(ByVal index As Integer, ByRef FlightPlan As clsFlightPlan)
        Me.pcoFlightPlans.RemoveAt(index)
        Me.pcoFlightPlans.Insert(index, FlightPlan)
    End Sub

    Public Sub Sort()
        ' Not called by SaveToFiles, so plans are saved in their current order unless a caller
        ' sorts first.
        Me.pcoFlightPlans.Sort()
    End Sub

    Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        Me.pcoFlightPlans.CopyTo(array, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return Me.pcoFlightPlans.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.ICollection.GetEnumerator
        Return Me.pcoFlightPlans.GetEnumerator
    End Function

    Public ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return Me.pcoFlightPlans.IsSynchronized
        End Get
    End Property
#End Region
End Class
#End Region
