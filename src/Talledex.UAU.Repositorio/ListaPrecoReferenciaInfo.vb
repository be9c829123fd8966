' Carries one set of eighteen values in memory, each in a protected field behind an overridable
' property that simply stores and returns it. Instances are either built empty and filled one
' property at a time, or filled at once by the eighteen-argument constructor, which assigns
' through the setters. Six values are kept in nullable fields (Byte? or Int16?) yet exposed as
' plain Byte or Int16, so a reader must know the value was assigned first or the getter throws.
' ColumnNames lazily creates and caches one _ListaPrecoReferencia.ListaPrecoReferenciaColumnNames
' object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a generated dual COM interface built from the public members in declaration
''' order, so adding or moving public members shifts that interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ListaPrecoReferenciaInfo
	Inherits Info   

	Protected _NumLista_lpr As Integer
	Protected _Descricao_lpr As String
	Protected _CondPgto_lpr As String
	Protected _Status_lpr As Byte
	Protected _DataVal_lpr As DateTime
	Protected _DataAlt_lpr As DateTime
	Protected _UrsAlt_lpr As String
	''' <summary>
	''' Nullable like the other Byte? and Int16? fields below: Nothing after New() until the
	''' property or the full constructor sets it; a derived class can reset it to Nothing because it
	''' is Protected.
	''' </summary>
	Protected _Anexos_lpr As Byte?
	Protected _Objeto_lpr As String
	Protected _Tipo_lpr As Byte
	Protected _UFEntrega_lpr As String
	Protected _CodServFrete_lpr As String
	Protected _ControlaEst_lpr As Byte?
	Protected _AcompEntrega_lpr As Byte?
	Protected _RegraDiasPgto_lpr As Byte?
	Protected _DiasPagamento_lpr As Int16?
	Protected _TextoEmail_lpr As String
	Protected _AtualizarPrecoMeta_lpr As Byte?

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every nullable-backed value arrives here as a non-nullable argument, so an instance built by
    ''' this constructor can have all its properties read without an exception; each assignment goes
    ''' through an overridable property, so derived overrides run during construction.
    ''' </summary>
    Public Sub New(NumLista_lpr As Integer, Descricao_lpr As String, CondPgto_lpr As String, Status_lpr As Byte, DataVal_lpr As Date, DataAlt_lpr As Date, UrsAlt_lpr As String, Anexos_lpr As Byte, _
                Objeto_lpr As String, Tipo_lpr As Byte, UFEntrega_lpr As String, CodServFrete_lpr As String, ControlaEst_lpr As Byte, AcompEntrega_lpr As Byte, RegraDiasPgto_lpr As Byte, DiasPagamento_lpr As Int16, TextoEmail_lpr As String, AtualizarPrecoMeta_lpr As Byte)
        ' Runs the parameterless constructor, and with it the base Info constructor, before any
        ' property is assigned.
        Me.New()
        Me.NumLista_lpr = NumLista_lpr
        Me.Descricao_lpr = Descricao_lpr
        Me.CondPgto_lpr = CondPgto_lpr
        Me.Status_lpr = Status_lpr
        Me.DataVal_lpr = DataVal_lpr
        Me.DataAlt_lpr = DataAlt_lpr
        Me.UrsAlt_lpr = UrsAlt_lpr
        Me.Anexos_lpr = Anexos_lpr
        Me.Objeto_lpr = Objeto_lpr
        Me.Tipo_lpr = Tipo_lpr
        Me.UFEntrega_lpr = UFEntrega_lpr
        Me.CodServFrete_lpr = CodServFrete_lpr
        Me.ControlaEst_lpr = ControlaEst_lpr
        Me.AcompEntrega_lpr = AcompEntrega_lpr
        Me.RegraDiasPgto_lpr = RegraDiasPgto_lpr
        Me.DiasPagamento_lpr = DiasPagamento_lpr
        Me.TextoEmail_lpr = TextoEmail_lpr
        Me.AtualizarPrecoMeta_lpr = AtualizarPrecoMeta_lpr
    End Sub

	 
	Public Overridable Property NumLista_lpr As Integer
		Get
			Return Me._NumLista_lpr
		End Get
		Set(value As Integer)
			Me._NumLista_lpr = value
		End Set
	End Property
	 
	Public Overridable Property Descricao_lpr As String
		Get
			Return Me._Descricao_lpr
		End Get
		Set(value As String)
			Me._Descricao_lpr = value
		End Set
	End Property
	 
	Public Overridable Property CondPgto_lpr As String
		Get
			Return Me._CondPgto_lpr
		End Get
		Set(value As String)
			Me._CondPgto_lpr = value
		End Set
	End Property
	 
	Public Overridable Property Status_lpr As Byte
		Get
			Return Me._Status_lpr
		End Get
		Set(value As Byte)
			Me._Status_lpr = value
		End Set
	End Property
	 
	Public Overridable Property DataVal_lpr As DateTime
		Get
			Return Me._DataVal_lpr
		End Get
		Set(value As DateTime)
			Me._DataVal_lpr = value
		End Set
	End Property
	 
	Public Overridable Property DataAlt_lpr As DateTime
		Get
			Return Me._DataAlt_lpr
		End Get
		Set(value As DateTime)
			Me._DataAlt_lpr = value
		End Set
	End Property
	 
	Public Overridable Property UrsAlt_lpr As String
		Get
			Return Me._UrsAlt_lpr
		End Get
		Set(value As String)
			Me._UrsAlt_lpr = value
		End Set
	End Property
	 
	Public Overridable Property Anexos_lpr As Byte
		Get
			' Reads through .Value: if Anexos_lpr was never set, InvalidOperationException is
			' thrown rather than 0 returned; setting 1 stores Byte?(1) and the getter returns 1.
			Return Me._Anexos_lpr.Value
		End Get
		Set(value As Byte)
			Me._Anexos_lpr = New Byte?(value)
		End Set
	End Property
	 
	Public Overridable Property Objeto_lpr As String
		Get
			Return Me._Objeto_lpr
		End Get
		Set(value As String)
			Me._Objeto_lpr = value
		End Set
	End Property
	 
	Public Overridable Property Tipo_lpr As Byte
		Get
			Return Me._Tipo_lpr
		End Get
		Set(value As Byte)
			Me._Tipo_lpr = value
		End Set
	End Property
	 
	Public Overridable Property UFEntrega_lpr As String
		Get
			Return Me._UFEntrega_lpr
		End Get
		Set(value As String)
			Me._UFEntrega_lpr = value
		End Set
	End Property
	 
	Public Overridable Property CodServFrete_lpr As String
		Get
			Return Me._CodServFrete_lpr
		End Get
		Set(value As String)
			Me._CodServFrete_lpr = value
		End Set
	End Property
	 
	Public Overridable Property ControlaEst_lpr As Byte
		Get
			Return Me._ControlaEst_lpr.Value
		End Get
		Set(value As Byte)
			Me._ControlaEst_lpr = New Byte?(value)
		End Set
	End Property
	 
	Public Overridable Property AcompEntrega_lpr As Byte
		Get
			Return Me._AcompEntrega_lpr.Value
		End Get
		Set(value As Byte)
			Me._AcompEntrega_lpr = New Byte?(value)
		End Set
	End Property
	 
	Public Overridable Property RegraDiasPgto_lpr As Byte
		Get
			Return Me._RegraDiasPgto_lpr.Value
		End Get
		Set(value As Byte)
			Me._RegraDiasPgto_lpr = New Byte?(value)
		End Set
	End Property
	 
	Public Overridable Property DiasPagamento_lpr As Int16
		Get
			' Int16 limits this to -32768 through 32767; as with the other nullable-backed
			' properties, reading it before any assignment throws InvalidOperationException.
			Return Me._DiasPagamento_lpr.Value
		End Get
		Set(value As Int16)
            Me._DiasPagamento_lpr = New Int16?(value)
		End Set
	End Property
	 
	Public Overridable Property TextoEmail_lpr As String
		Get
			Return Me._TextoEmail_lpr
		End Get
		Set(value As String)
			Me._TextoEmail_lpr = value
		End Set
	End Property
	 
	Public Overridable Property AtualizarPrecoMeta_lpr As Byte
		Get
            ' Last nullable-backed property; same rule, so an empty instance cannot be read here
            ' until a value has been set.
            Return Me._AtualizarPrecoMeta_lpr.Value
		End Get
		Set(value As Byte)
            Me._AtualizarPrecoMeta_lpr = New Byte?(value)
		End Set
	End Property

    ''' <summary>
    ''' Per-instance cache for the column-names object, Nothing until first requested.
    ''' </summary>
    Private _ColumnNames As _ListaPrecoReferencia.ListaPrecoReferenciaColumnNames
    Public Function ColumnNames() As _ListaPrecoReferencia.ListaPrecoReferenciaColumnNames
            ' Created once on the first call; later calls on this instance return that same
            ' object.
            If _ColumnNames Is Nothing Then
                _ColumnNames = New _ListaPrecoReferencia.ListaPrecoReferenciaColumnNames
            End If
            Return _ColumnNames
    End Function

End Class
