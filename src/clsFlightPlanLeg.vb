''' <summary>
''' Represents one leg of a flight plan: departure and arrival times with an optional weekday,
''' altitude, whether the aircraft is called by registration or by airline and flight number, the
''' flight number, the destination airport and the owning plan. The string constructor parses the
''' six text fields that clsFlightPlan cuts from a plan line. CompareTo orders legs by departure day
''' and then by departure time.
''' </summary>
Public Class clsFlightPlanLeg
    Implements IComparable

    ''' <summary>
    ''' Filled from TimeValue, whose date part is fixed, so comparisons between legs compare times
    ''' of day only.
    ''' </summary>
    Private ptiDepartureTime As System.DateTime = Nothing
    ''' <summary>
    ''' None marks a leg without a weekday, as written in plans that repeat within a day.
    ''' </summary>
    Private penDepartureDay As eWeekDay = eWeekDay.None
    Private ptiArrivalTime As System.DateTime = Nothing
    Private penArrivalDay As eWeekDay = eWeekDay.None

    Private pinAltitude As Integer = 0
    Private penFORR As eAircraftCall = eAircraftCall.AircraftRegistration
    Private pinFlightNumber As Integer = 0
    Private ptxDestinationAirport As String = ""
    Private pobFlightPlan As clsFlightPlan = Nothing
    Private ptfFixedArrivalTime As Boolean = False

#Region " Constructors/Destructors "


    Public Sub New()

    End Sub

    Public Sub New(ByRef obFlightPlan As clsFlightPlan)
        pobFlightPlan = obFlightPlan
    End Sub

    ''' <summary>
    ''' The text arguments are ByRef, so removing "@" also changes the caller's variables. When
    ''' called from clsFlightPlan, those are the split array's elements.
    ''' </summary>
    Public Sub New(ByRef txDepartureTime As String, ByRef txArrivalTime As String, ByRef txAltitude As String, ByRef txFORR As String, ByRef txFlightNumber As String, ByRef txDestinationAirport As String, ByRef obFlightPlan As clsFlightPlan)
        ' Stores the owning plan before any parsing, so the plan is set even if parsing later
        ' throws.
        MyClass.New(obFlightPlan)

        Dim taParts() As String

        'if @ in departuretime, remove it
        txDepartureTime = txDepartureTime.Replace("@", "")
        'separate departure time from weekday
        taParts = txDepartureTime.Split("/".ToCharArray)
        ' "1/08:30" gives day 1 (Monday) at 08:30, while "08:30" alone gives None. The day number
        ' is cast without a range check.
        If taParts.GetUpperBound(0) = 1 Then
            ptiDepartureTime = TimeValue(taParts(1))
            penDepartureDay = CType(CInt(taParts(0)), eWeekDay)
        Else
            ptiDepartureTime = TimeValue(taParts(0))
            penDepartureDay = eWeekDay.None
        End If

        ' Only the arrival records a "@" marker as a fixed time. On the departure, the marker is
        ' removed without being recorded.
        ptfFixedArrivalTime = txArrivalTime.IndexOf("@") > -1
        'if @ in arrivaltime, remove it
        txArrivalTime = txArrivalTime.Replace("@", "")
        'separate arrival time from weekday
        taParts = txArrivalTime.Split("/".ToCharArray)
        If taParts.GetUpperBound(0) = 1 Then
            ptiArrivalTime = TimeValue(taParts(1))
            penArrivalDay = CType(CInt(taParts(0)), eWeekDay)
        Else
            ptiArrivalTime = TimeValue(taParts(0))
            penArrivalDay = eWeekDay.None
        End If

        ' Non-numeric altitude or flight number text makes CInt throw.
        pinAltitude = CInt(txAltitude)

        ' Codes other than upper-case "F" or "R" keep the default registration call.
        Select Case txFORR
            Case "F"
                penFORR = eAircraftCall.AirlineNameFlightNumber
            Case "R"
                penFORR = eAircraftCall.AircraftRegistration
        End Select

        pinFlightNumber = CInt(txFlightNumber)
        ptxDestinationAirport = txDestinationAirport

    End Sub

#End Region

#Region " IComparable "

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Dim oFlightPlanLeg As clsFlightPlanLeg = CType(obj, clsFlightPlanLeg)

        ' Legs with no weekday (-1) sort before Sunday legs. On the same day, earlier departures
        ' come first, so "2/07:00" precedes "2/09:15".
        If oFlightPlanLeg.DepartureDay.CompareTo(DepartureDay) = 0 Then
            Return DepartureTime.CompareTo(oFlightPlanLeg.DepartureTime)
        Else
            Return DepartureDay.CompareTo(oFlightPlanLeg.DepartureDay)
        End If

    End Function

#End Region

#Region " Public ReadOnly Properties "

    ''' <summary>
    ''' Stays Nothing for legs made with the parameterless constructor.
    ''' </summary>
    Public ReadOnly Property FlightPlan() As clsFlightPlan
        Get
            Return pobFlightPlan
        End Get

    End Property

#End Region


#Region " Public properties "

    Public Property DepartureTime() As System.DateTime
        Get
            Return ptiDepartureTime
        End Get
        Set(ByVal Value As System.DateTime)
            ptiDepartureTime = Value
        End Set
    End Property

    Public Property DepartureDay() As eWeekDay
        Get
            Return penDepartureDay
        End Get
        Set(ByVal Value As eWeekDay)
            penDepartureDay = Value
        End Set
    End Property

    Public Property ArrivalTime() As System.DateTime
        Get
            Return ptiArrivalTime
        End Get
        Set(ByVal Value As System.DateTime)
            ptiArrivalTime = Value
        End Set
    End Property

    Public Property ArrivalDay() As eWeekDay
        Get
            Return penArrivalDay
        End Get
        Set(ByVal Value As eWeekDay)
            penArrivalDay = Value
        End Set
    End Property

    Public Property Altitude() As Integer
        Get
            Return pinAltitude
        End Get
        Set(ByVal Value As Integer)
            pinAltitude = Value
        End Set
    End Property

    Public Property AircraftCall() As eAircraftCall
        Get
            Return penFORR
        End Get
        Set(ByVal Value As eAircraftCall)
            penFORR = Value
        End Set
    End Property

    Public Property FlightNumber() As Integer
        Get
            Return pinFlightNumber
        End Get
        Set(ByVal Value As Integer)
            pinFlightNumber = Value
        End Set
    End Property

    Public Property DestinationAirport() As String
        Get
            Return ptxDestinationAirport
        End Get
        Set(ByVal Value As String)
            ptxDestinationAirport = Value
        End Set
    End Property

    Public Property FixedArrivalTime() As Boolean
        Get
            Return ptfFixedArrivalTime
        End Get
        Set(ByVal Value As Boolean)
            ptfFixedArrivalTime = Value
        End Set
    End Property

#End Region


#Region " Property Enumerations "

    ''' <summary>
    ''' Sunday 0 through Saturday 6 match the day numbers in plan text and the day numbers
    ''' TimeOfStops writes.
    ''' </summary>
    Public Enum eWeekDay
        None = -1
        Sunday = 0
        Monday
        Tuesday
        Wednesday
        Thursday
        Friday
        Saturday
    End Enum

    ''' <summary>
    ''' Chosen from the "F" or "R" code in the leg text.
    ''' </summary>
    Public Enum eAircraftCall
        AircraftRegistration = 0
        AirlineNameFlightNumber
    End Enum

#End Region

End Class
