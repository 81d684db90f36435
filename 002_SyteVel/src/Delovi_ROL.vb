' Holds one record of an ID, a code, a Short count, an existence flag and a second ID as plain
' get/set properties. The constructor runs a private initializer, so non-zero defaults are in
' place before any property is read.
Option Strict On 
Option Explicit On
Friend Class Delovi_ROL
	
	Private mintVisestruki As Short
	Private mboolPostoji As Boolean 'Potrebno za query po tabelama
    Private mintID As Integer
	Private mstrSifra As String
    Private mintIDnovi As Integer 'korsti se prilikom upisa, u slucaju ako se pojavaju dva ista dela u jednom tabakovanju da se ne bi izgubila jedna definicija

    Public Property Visestruki() As Short
        Get
            Visestruki = mintVisestruki
        End Get
        Set(ByVal Value As Short)
            mintVisestruki = Value
        End Set
    End Property


    Public Property Postoji() As Boolean
		Get
			Postoji = mboolPostoji
		End Get
		Set(ByVal Value As Boolean)
			mboolPostoji = Value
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
    Public Property IDnovi() As Integer
        Get
            IDnovi = mintIDnovi
        End Get
        Set(ByVal Value As Integer)
            mintIDnovi = Value

        End Set
    End Property
	
    Public Property Sifra() As String
		Get
			Sifra = mstrSifra
		End Get
		Set(ByVal Value As String)
			mstrSifra = Value
		End Set
	End Property
	
	
	''' <summary>
	''' Runs once per instance from New; without it IDnovi and Visestruki would start at 0 like ID.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		' Starting at -1 keeps IDnovi distinct from the 0 that ID holds until it is set.
		mintIDnovi = - 1
        mboolPostoji = False
        ' Defaults to 1 rather than 0; as a Short, values above 32767 cannot be stored.
        mintVisestruki = 1
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
