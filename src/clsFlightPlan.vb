''' <summary>
''' Parses one comma-separated flight plan line into aircraft identifier, registration, traffic
''' percentage, repeat period, flight rules and a list of legs. Each leg is a clsFlightPlanLeg that
''' keeps a reference back to this plan. The read-only properties walk the legs in collection order
''' to build a route string and a timetable string and to run a layover check. ErrorCode and
''' ErrorLegIndex apply the same 50-minute test: one reports whether any pair of consecutive legs
''' fails, and the other reports which leg does.
''' </summary>
Public Class clsFlightPlan

    Private pcoLegs As New colFlightPlanLegs
    Private ptxAircraftID As String = ""
    Private ptxAircraftRegistration As String = ""
    ''' <summary>
    ''' Starts at full traffic. The setter clamps values, but the line parser assigns this field
    ''' directly.
    ''' </summary>
    Private pdbTrafficPercent As Double = 100
    Private penRepeatPeriod As eRepeatPeriod = eRepeatPeriod.Hr01
    Private penIFRVFR As eIFRVFR = eIFRVFR.IFR

#Region " Constructors/Destructors "


    Public Sub New()

    End Sub


    ''' <summary>
    ''' Fields 0 to 4 are header values. From field 5 on, every group of six fields makes one leg.
    ''' </summary>
    Public Sub New(ByRef txLine As String)
        Dim taParts() As String
        Dim inPos As Integer
        taParts = txLine.Split(",".ToCharArray)

        ptxAircraftID = taParts(0)
        ptxAircraftRegistration = taParts(1)
        ' A value such as "75%" becomes 75. This path skips the 0 to 100 clamp of TrafficPercent,
        ' and non-numeric text makes CDbl throw.
        pdbTrafficPercent = CDbl(taParts(2).Replace("%", ""))
        Dim txText As String
        ' The repeat text is matched regardless of case, and an unrecognised value keeps the
        ' one-hour default. The flight-rules field below is matched case-sensitively and keeps IFR
        ' when unknown.
        txText = UCase(taParts(3))
        Select Case txText
            Case "1HR"
                penRepeatPeriod = eRepeatPeriod.Hr01
            Case "2HR"
                penRepeatPeriod = eRepeatPeriod.Hr02
            Case "4HR"
                penRepeatPeriod = eRepeatPeriod.Hr04
            Case "6HR"
                penRepeatPeriod = eRepeatPeriod.Hr06
            Case "8HR"
                penRepeatPeriod = eRepeatPeriod.Hr08
            Case "12HR"
                penRepeatPeriod = eRepeatPeriod.Hr12
            Case "24HR"
                penRepeatPeriod = eRepeatPeriod.Hr24
            Case "WEEK"
                penRepeatPeriod = eRepeatPeriod.Week
        End Select

        txText = taParts(4)
        Select Case txText
            Case "IFR"
                penIFRVFR = eIFRVFR.IFR
            Case "VFR"
                penIFRVFR = eIFRVFR.VFR
        End Select

        inPos = 0
        ' A 17-field line gives legs starting at fields 5 and 11. If the leg fields are not a
        ' multiple of six, the last group reads past the array end and throws.
        For inPos = 5 To taParts.GetUpperBound(0) Step 6
            pcoLegs.Add(New clsFlightPlanLeg(taParts(inPos), taParts(inPos + 1), taParts(inPos + 2), taParts(inPos + 3), taParts(inPos + 4), taParts(inPos + 5), Me))
        Next

    End Sub

#End Region

#Region " Public properties "

    Public Property AircraftID() As String
        Get
            Return ptxAircraftID
        End Get
        Set(ByVal Value As String)
            ptxAircraftID = Value
        End Set
    End Property

    Public Property AircraftRegistration() As String
        Get
            Return ptxAircraftRegistration
        End Get
        Set(ByVal Value As String)
            ptxAircraftRegistration = Value
        End Set
    End Property

    Public Property TrafficPercent() As Double
        Get
            Return pdbTrafficPercent
        End Get
        Set(ByVal Value As Double)
            ' Clamps into 0 to 100, so 150 is stored as 100 and -5 as 0.
            pdbTrafficPercent = Math.Max(Math.Min(Value, 100), 0)
        End Set
    End Property

    Public Property RepeatPeriod() As eRepeatPeriod
        Get
            Return penRepeatPeriod
        End Get
        Set(ByVal Value As eRepeatPeriod)
            penRepeatPeriod = Value
        End Set
    End Property

    Public Property IFRVFR() As eIFRVFR
        Get
            Return penIFRVFR
        End Get
        Set(ByVal Value As eIFRVFR)
            penIFRVFR = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the collection of flight plans legs
    ''' </summary>
    Public Property FlightLegs() As colFlightPlanLegs
        Get
            Return pcoLegs
        End Get
        Set(ByVal Value As colFlightPlanLegs)
            pcoLegs = Value
        End Set
    End Property

#End Region

#Region " Public ReadOnly properties "


    ''' <summary>
    ''' The route starts and ends at the last leg's destination, e.g. legs to B, C, A give
    ''' "A-B-C-A". A plan without legs gives an empty route.
    ''' </summary>
    Public ReadOnly Property FlightCruises() As String

        Get
            Dim txResult As String = ""
            Dim oLeg As clsFlightPlanLeg = Nothing

            If Not pcoLegs Is Nothing AndAlso pcoLegs.Count > 0 Then
                For Each oLeg In pcoLegs
                    txResult &= "-" & oLeg.DestinationAirport
                Next

                ' After the loop, oLeg still refers to the last leg, so its destination is put in
                ' front as the starting point.
                txResult = oLeg.DestinationAirport & txResult
            End If

            Return txResult
        End Get

    End Property

    ''' <summary>
    ''' Each stop is written as an airport followed by its arrival and departure times in
    ''' parentheses. In a 24-hour culture, a 12-hour plan with legs 08:00 to B arriving 09:00 and
    ''' 10:00 to A arriving 11:00 gives "A(00:00-08:00) - B (09:00-10:00) - A (11:00-11:59)".
    ''' </summary>
    Public ReadOnly Property TimeOfStops() As String
        Get
            Dim txResult As String = ""
            Dim oLeg As clsFlightPlanLeg = Nothing
            Dim inHrs As Integer

            If Not pcoLegs Is Nothing AndAlso pcoLegs.Count > 0 Then

                If penRepeatPeriod = eRepeatPeriod.Week Then

                    For Each oLeg In pcoLegs
                        txResult &= oLeg.DepartureTime.ToShortTimeString & "/" & CInt(oLeg.DepartureDay).ToString & ") - " & oLeg.DestinationAirport & " (" & oLeg.ArrivalTime.ToShortTimeString & "/" & CInt(oLeg.ArrivalDay).ToString & "-"
                    Next

                    ' Weekly plans add a day number after each time. The text opens at day 0 and
                    ' closes at "23:59/6", and a leg without a day shows -1.
                    txResult = oLeg.DestinationAirport & "(00:00/0-" & txResult & "23:59/6)"
                Else
                    For Each oLeg In pcoLegs
                        txResult &= oLeg.DepartureTime.ToShortTimeString & ") - " & oLeg.DestinationAirport & " (" & oLeg.ArrivalTime.ToShortTimeString & "-"
                    Next

                    ' The enum value is the hour count, so 12 closes the text with "11:59". Week,
                    ' whose value is 0, is handled by the branch above, so this line never
                    ' produces "-1:59".
                    inHrs = penRepeatPeriod

                    txResult = oLeg.DestinationAirport & "(00:00-" & txResult & CStr(inHrs - 1) & ":59)"

                End If

            End If

            Return txResult
        End Get
    End Property


    ''' <summary>
    ''' Retrun error code like the layover time for any airport is less than 50 minutes
    ''' </summary>
    Public ReadOnly Property ErrorCode() As eWarning
        Get
            Dim enResult As eWarning = eWarning.None

            Dim inPos As Integer = 0
            Dim tiArrivalTime As System.DateTime

            ' Each leg is compared with the next one. With fewer than two legs the loop does not
            ' run and the result is None.
            For inPos = 0 To pcoLegs.Count - 2
                tiArrivalTime = pcoLegs(inPos).ArrivalTime
                ' Only times of day are compared, and only when the arrival day equals the next
                ' departure day, which includes two legs that have no day. For example, arriving
                ' at 09:20 and leaving at 10:00 fails because 10:10 is later than 10:00.
                If tiArrivalTime.AddMinutes(50) > pcoLegs(inPos + 1).DepartureTime And pcoLegs(inPos).ArrivalDay = pcoLegs(inPos + 1).DepartureDay Then
                    enResult = eWarning.StayTooShort
                    Exit For
                End If
            Next

            Return enResult
        End Get
    End Property

    ''' <summary>
    ''' Return the index of the leg that violates the layover time
    ''' </summary>
    Public ReadOnly Property ErrorLegIndex() As Integer
        Get
            Dim inPos As Integer = -1
            Dim tiArrivalTime As System.DateTime
            Dim tfStatus As Boolean = False

            ' Uses the same test as ErrorCode, so the two properties always agree on whether a
            ' clash exists.
            For inPos = 0 To pcoLegs.Count - 2
                tiArrivalTime = pcoLegs(inPos).ArrivalTime
                If tiArrivalTime.AddMinutes(50) > pcoLegs(inPos + 1).DepartureTime And pcoLegs(inPos).ArrivalDay = pcoLegs(inPos + 1).DepartureDay Then
                    tfStatus = True
                    Exit For
                End If
            Next
            If tfStatus Then
                ' After Exit For, inPos is the earlier leg of the clash, so a clash between legs 0
                ' and 1 returns 1. That is the leg whose departure is too early.
                Return inPos + 1
            Else
                Return -1
            End If
        End Get
    End Property


    Public Enum eWarning
        None
        StayTooShort
    End Enum

#End Region

#Region " Property Enumerations "


    ''' <summary>
    ''' Enumeration for equavalent strings in flightplans
    ''' </summary>
    Public Enum eRepeatPeriod

        ''' <summary>
        ''' Each value equals the number of hours in the period, which TimeOfStops uses to print the
        ''' closing time. Week is 0 and is tested separately.
        ''' </summary>
        Hr01 = 1
        Hr02 = 2
        Hr04 = 4
        Hr06 = 6
        Hr08 = 8
        Hr12 = 12
        Hr24 = 24
        Week = 0
    End Enum

    Public Enum eIFRVFR
        IFR = 0
        VFR = 1
    End Enum

#End Region

End Class
