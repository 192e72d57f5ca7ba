Public Class clsAirport
    Implements IComparable


    Private ptxICAOCode As String = ""
    Private ptxAirport As String = ""
    Private ptxFixLatitude As String = ""
    Private ptxFixLongitude As String = ""
    Private pinElevation As Integer = 0
    Private ptxICAOFileText As String = ""

#Region " Constructors/Destructors "


    Public Sub New()

    End Sub

    Public Sub New(ByRef txICAOFileText As String)
        ptxICAOFileText = txICAOFileText
    End Sub


    ''' <summary>
    ''' Expects "icao,latitude,longitude,elevation". inStartPos is ByRef and, when the code is
    ''' found, moves to the end of that entry, so callers reading airports in the file's order keep
    ''' scanning forward instead of from the start.
    ''' </summary>
    Public Sub New(ByRef txLine As String, ByRef txICAOFileText As String, _
        Optional ByRef inStartPos As Integer = 0)
        Dim taCoordinates() As String
        Dim inAirPortPos As Integer
        Dim inAirPortEndPos As Integer

        'to find the airport name in the nav.fix file first identify
        'the ICAO codes in the aircraft.xml file and then get the
        'airport name from nav.fix via the returned thext string.
        taCoordinates = txLine.Split(",".ToCharArray)

        ptxICAOFileText = txICAOFileText
        ptxICAOCode = taCoordinates(0)

        'search for the airport starting at the given position
        inAirPortPos = ptxICAOFileText.IndexOf(ptxICAOCode, inStartPos)
        'if not found we might have a wrap around, try again from beginning
        If inAirPortPos < 0 Then inAirPortPos = ptxICAOFileText.IndexOf(ptxICAOCode)
        ' The name is the text between the first "=" after the code and the next CR LF, or the
        ' end of the text on the last line.
        If Not inAirPortPos = -1 Then
            inAirPortPos = ptxICAOFileText.IndexOf("=", inAirPortPos)
            inAirPortEndPos = ptxICAOFileText.IndexOf(ControlChars.NewLine, inAirPortPos)
            If inAirPortEndPos = -1 Then inAirPortEndPos = ptxICAOFileText.Length
            ptxAirport = ptxICAOFileText.Substring(inAirPortPos + 1, inAirPortEndPos - (inAirPortPos + 1))
            inStartPos = inAirPortEndPos
        Else
            ' Without a match the ICAO code doubles as the name.
            ptxAirport = ptxICAOCode
        End If

        ptxFixLatitude = taCoordinates(1)
        ptxFixLongitude = taCoordinates(2)

        ' Replaces "60.00" wherever it occurs in the coordinate text, not only at the end.
        ptxFixLatitude = ptxFixLatitude.Replace("60.00", "00.00")
        ptxFixLongitude = ptxFixLongitude.Replace("60.00", "00.00")

        ' CInt rounds a decimal elevation to even, e.g. "12.5" becomes 12, and throws on
        ' non-numeric text.
        pinElevation = CInt(taCoordinates(3))

    End Sub


#End Region

#Region " IComparable "
    ''' <summary>
    ''' compares the ICAOCode of this airport object to the
    ''' ICAOCode of the passed object
    ''' </summary>
    ''' <remarks>usefull for sorting an airport collection</remarks>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo

        'get the object to compare
        Dim ob As clsAirport = CType(obj, clsAirport)

        'Return comparison of ICAO codes
        Return ptxICAOCode.CompareTo(ob.ICAOCode)

    End Function


#End Region

#Region " Public properties "

    Public Property ICAOCode() As String
        Get
            Return ptxICAOCode
        End Get
        Set(ByVal Value As String)
            Dim inAirPortPos As Integer
            Dim inAirPortEndPos As Integer

            ptxICAOCode = Value

            'find the corresponding airport name
            inAirPortPos = ptxICAOFileText.IndexOf(ptxICAOCode)
            If Not inAirPortPos = -1 Then
                inAirPortPos = ptxICAOFileText.IndexOf("=", inAirPortPos)
                inAirPortEndPos = ptxICAOFileText.IndexOf(ControlChars.NewLine, inAirPortPos)
                If inAirPortEndPos = -1 Then inAirPortEndPos = ptxICAOFileText.Length
                ptxAirport = ptxICAOFileText.Substring(inAirPortPos + 1, inAirPortEndPos - (inAirPortPos + 1))

            Else
                ptxAirport = ptxICAOCode
            End If

        End Set
    End Property

    Public Property Latitude() As String
        Get
            Return ptxFixLatitude
        End Get
        Set(ByVal Value As String)
            ptxFixLatitude = Value
        End Set
    End Property


    Public Property Longitude() As String
        Get
            Return ptxFixLongitude
        End Get
        Set(ByVal Value As String)
            ptxFixLongitude = Value
        End Set
    End Property

    Public Property Elevation() As Integer
        Get
            Return pinElevation
        End Get
        Set(ByVal Value As Integer)
            pinElevation = Value
        End Set
    End Property

    Public Property AirportName() As String
        Get
            Return ptxAirport
        End Get
        Set(ByVal Value As String)
            ptxAirport = Value
        End Set
    End Property

    ''' <summary>
    ''' Strips out the postfix, like ", The" from nav.fix
    ''' </summary>
    ''' <remarks>The posfix is the text after the first comma in the name</remarks>
    Public ReadOnly Property ShortAirportName() As String
        Get
            Dim inPos As Integer
            inPos = ptxAirport.IndexOf(",")
            If inPos > -1 Then
                Return ptxAirport.Substring(0, inPos)
            End If
            Return ptxAirport
        End Get
    End Property

#End Region

End Class
