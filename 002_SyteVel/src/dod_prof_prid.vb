''' <summary>
''' Holds four values for one record: an integer ID, an integer Visestruki, a Formula string and an
''' integer Tip. Each is kept in a private field behind a read-write property that does no checks.
''' The constructor sets all four through those properties, mapping id_dod_prof to ID and
''' tip_elementa to Tip, and any value can still be replaced afterward.
''' </summary>
Friend Class dod_prof_prid
    Private mstrFormula As String
    Private mintID As Integer
    Private mintVisestruki As Integer
    Private mintTip As Integer

    Public Property Tip() As Integer
        Get
            Tip = mintTip
        End Get
        Set(ByVal Value As Integer)
            mintTip = Value
        End Set
    End Property
    Public Property Formula() As String
        Get
            Formula = mstrFormula
        End Get
        Set(ByVal Value As String)
            mstrFormula = Value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            ID = mintID
        End Get
        Set(ByVal Value As Integer)
            mintID = Value
        End Set
    End Property
    Public Property Visestruki() As Integer
        Get
            Visestruki = mintVisestruki
        End Get
        Set(ByVal Value As Integer)
            mintVisestruki = Value
        End Set
    End Property

    Public Sub New(ByVal id_dod_prof As Integer, ByVal visestruki As Integer, ByVal formula As String, ByVal tip_elementa As Integer)
        With Me
            .ID = id_dod_prof
            .Visestruki = visestruki
            .Formula = formula
            .Tip = tip_elementa
        End With
    End Sub

End Class
