' Carries one set of values in memory, each kept in a protected field and read or written through
' an overridable property that neither checks nor converts anything. An instance is either built
' empty and filled property by property, or filled at once by the twelve-argument constructor,
' which routes every value through the property setters. The two minimum amounts and the two dates
' sit in nullable fields but are exposed as non-nullable properties, so each must be assigned
' before it is read. ColumnNames hands out one _ListaPrecoReferForn.ListaPrecoReferFornColumnNames
' object per instance, created on first request.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM interop generate a dual class interface from the public members, so COM clients
''' can bind to these properties and to ColumnNames early or late; that interface follows member
''' order, so inserting or reordering public members changes its layout for COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ListaPrecoReferFornInfo
	Inherits Info    

	Protected _NumLista_lprf As Integer
	Protected _CodForn_lprf As Integer
	Protected _Email_lprf As String
	Protected _UsrAlt_lprf As String
    Protected _DataAlt_lprf As DateTime
    Protected _Status_lprf As Byte
    ''' <summary>
    ''' Nullable: stays Nothing until the matching setter or the full constructor runs, and because
    ''' it is Protected a derived class can also put it back to Nothing directly.
    ''' </summary>
    Protected _ValorMinPedFOB_lprf As Double?
    Protected _ValorMinPedCIF_lprf As Double?
    Protected _DataInicio_lprf As DateTime?
    Protected _DataTermino_lprf As DateTime?
	Protected _Contato_lprf As String
	Protected _FoneContato_lprf As String

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Assigns through the overridable properties rather than the fields, so any override in a
    ''' derived class already runs during construction; the parameters are non-nullable, so all four
    ''' nullable fields leave here holding a value.
    ''' </summary>
    Public Sub New(NumLista_lprf As Integer, CodForn_lprf As Integer, Email_lprf As String, UsrAlt_lprf As String, DataAlt_lprf As DateTime, Status_lprf As Byte, _
                ValorMinPedFOB_lprf As Double, ValorMinPedCIF_lprf As Double, DataInicio_lprf As Date, DataTermino_lprf As Date, Contato_lprf As String, FoneContato_lprf As String)
        ' Runs the parameterless constructor, and through it the base Info constructor, before any
        ' property is assigned.
        Me.New()
        Me.NumLista_lprf = NumLista_lprf
        Me.CodForn_lprf = CodForn_lprf
        Me.Email_lprf = Email_lprf
        Me.UsrAlt_lprf = UsrAlt_lprf
        Me.DataAlt_lprf = DataAlt_lprf
        Me.Status_lprf = Status_lprf
        Me.ValorMinPedFOB_lprf = ValorMinPedFOB_lprf
        Me.ValorMinPedCIF_lprf = ValorMinPedCIF_lprf
        Me.DataInicio_lprf = DataInicio_lprf
        Me.DataTermino_lprf = DataTermino_lprf
        Me.Contato_lprf = Contato_lprf
        Me.FoneContato_lprf = FoneContato_lprf
    End Sub

	 
	Public Overridable Property NumLista_lprf As Integer
		Get
			Return Me._NumLista_lprf
		End Get
		Set(value As Integer)
			Me._NumLista_lprf = value
		End Set
	End Property
	 
	Public Overridable Property CodForn_lprf As Integer
		Get
			Return Me._CodForn_lprf
		End Get
		Set(value As Integer)
			Me._CodForn_lprf = value
		End Set
	End Property
	 
	Public Overridable Property Email_lprf As String
		Get
			Return Me._Email_lprf
		End Get
		Set(value As String)
			Me._Email_lprf = value
		End Set
	End Property
	 
	Public Overridable Property UsrAlt_lprf As String
		Get
			Return Me._UsrAlt_lprf
		End Get
		Set(value As String)
			Me._UsrAlt_lprf = value
		End Set
	End Property
	 
	Public Overridable Property DataAlt_lprf As DateTime
		Get
			Return Me._DataAlt_lprf
		End Get
		Set(value As DateTime)
			Me._DataAlt_lprf = value
		End Set
    End Property
	 
	Public Overridable Property Status_lprf As Byte
		Get
			Return Me._Status_lprf
		End Get
		Set(value As Byte)
			Me._Status_lprf = value
		End Set
	End Property
	 
    ''' <summary>
    ''' Reads through .Value, so on an instance made with New() whose amount was never set this
    ''' getter throws InvalidOperationException; after setting 150.0 the field holds Double?(150.0)
    ''' and the getter returns 150.0.
    ''' </summary>
    Public Overridable Property ValorMinPedFOB_lprf As Double
        Get
            Return Me._ValorMinPedFOB_lprf.Value
		End Get
        Set(value As Double)
            Me._ValorMinPedFOB_lprf = New Double?(value)
		End Set
    End Property

    Public Overridable Property ValorMinPedCIF_lprf As Double
        Get
            Return Me._ValorMinPedCIF_lprf.Value
        End Get
        Set(value As Double)
            Me._ValorMinPedCIF_lprf = New Double?(value)
        End Set
    End Property
	 
	Public Overridable Property DataInicio_lprf As DateTime
		Get
            Return Me._DataInicio_lprf.Value
		End Get
		Set(value As DateTime)
            Me._DataInicio_lprf = New DateTime?(value)
		End Set
	End Property
	 
	Public Overridable Property DataTermino_lprf As DateTime
		Get
            Return Me._DataTermino_lprf.Value
		End Get
		Set(value As DateTime)
            Me._DataTermino_lprf = New DateTime?(value)
		End Set
	End Property
	 
	Public Overridable Property Contato_lprf As String
		Get
			Return Me._Contato_lprf
		End Get
		Set(value As String)
			Me._Contato_lprf = value
		End Set
	End Property
	 
	Public Overridable Property FoneContato_lprf As String
		Get
			Return Me._FoneContato_lprf
		End Get
		Set(value As String)
			Me._FoneContato_lprf = value
		End Set
	End Property

    ''' <summary>
    ''' Cached per instance and Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _ListaPrecoReferForn.ListaPrecoReferFornColumnNames
    Public Function ColumnNames() As _ListaPrecoReferForn.ListaPrecoReferFornColumnNames
            ' Only the first call creates the object; every later call on this instance returns
            ' that same one.
            If _ColumnNames Is Nothing Then
                _ColumnNames = New _ListaPrecoReferForn.ListaPrecoReferFornColumnNames
            End If
            Return _ColumnNames
    End Function

End Class
