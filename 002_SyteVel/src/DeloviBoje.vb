''' <summary>
''' Plain data holder: five scalar properties each read and write a private field directly, with no
''' validation or defaults beyond the type's own (Nothing for strings, 0 for integers).
''' PridruzeneBoje is read-only only in that the list reference cannot be replaced; it is created
''' once per instance, and callers add or remove integers through the returned reference. So every
''' holder of the same object sees and changes one shared list.
''' </summary>
Friend Class DeloviBoje
    Private mstrNazivDela As String
    Private mintIDDela As Integer
    Private mstrSifraDela As String
    Private mstrNazivBoje As String
    Private mintIDBoje As Integer

    Public Property NazivDela() As String
        Get
            NazivDela = mstrNazivDela
        End Get
        Set(ByVal Value As String)
            mstrNazivDela = Value
        End Set
    End Property

    Public Property IDDela() As Integer
        Get
            IDDela = mintIDDela
        End Get
        Set(ByVal Value As Integer)
            mintIDDela = Value
        End Set
    End Property

    Public Property NazivBoje() As String
        Get
            NazivBoje = mstrNazivBoje
        End Get
        Set(ByVal Value As String)
            mstrNazivBoje = Value
        End Set
    End Property

    Public Property IDBoje() As Integer
        Get
            IDBoje = mintIDBoje
        End Get
        Set(ByVal Value As Integer)
            mintIDBoje = Value
        End Set
    End Property

    Public Property SifraDela() As String
        Get
            SifraDela = mstrSifraDela
        End Get
        Set(ByVal Value As String)
            mstrSifraDela = Value
        End Set
    End Property

    Private _pridruzeneBoje As New System.Collections.Generic.List(Of Integer)

    Public ReadOnly Property PridruzeneBoje() As System.Collections.Generic.List(Of Integer)
        Get
            Return _pridruzeneBoje
        End Get
    End Property

End Class
