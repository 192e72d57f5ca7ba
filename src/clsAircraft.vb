''' <summary>
''' Holds one aircraft's identifier, title and speed, built either empty or from a comma-separated
''' line in the order identifier, speed, title. Instances sort by identifier through ordinary string
''' comparison.
''' </summary>
Public Class clsAircraft
    Implements IComparable


    Private ptxID As String = ""
    Private ptxTitle As String = ""
    Private pinSpeed As Integer = 0


#Region " Constructors/Destructors "

    Public Sub New()

    End Sub


    ''' <summary>
    ''' A line with fewer than three fields raises an index error, and a non-numeric speed makes
    ''' CInt throw. A comma inside the title splits it, so only its first part is kept.
    ''' </summary>
    Public Sub New(ByRef txLine As String)
        Dim taParts() As String
        taParts = txLine.Split(",".ToCharArray)

        ptxID = taParts(0)
        pinSpeed = CInt(taParts(1))
        ptxTitle = taParts(2)
    End Sub

#End Region

#Region " IComparable "

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' Passing an object that is not a clsAircraft makes CType throw.
        Dim ob As clsAircraft = CType(obj, clsAircraft)

        Return ptxID.CompareTo(ob.ID)

    End Function

#End Region

#Region " Public properties "

    Public Property ID() As String
        Get
            Return ptxID
        End Get
        Set(ByVal Value As String)
            ptxID = Value
        End Set
    End Property


    Public Property Title() As String
        Get
            Return ptxTitle
        End Get
        Set(ByVal Value As String)
            ptxTitle = Value
        End Set
    End Property

    Public Property Speed() As Integer
        Get
            Return pinSpeed
        End Get
        Set(ByVal Value As Integer)
            pinSpeed = Value
        End Set
    End Property


#End Region


End Class
