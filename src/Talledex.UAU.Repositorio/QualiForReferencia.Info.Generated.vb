' Holds one record's fifteen values in memory as overridable properties, each backed by a
' protected field, and exposes them to COM through a generated dual interface. A caller either
' builds an empty object and fills it property by property, or passes every value to the full
' constructor, which routes each one through its setter. Every value-type field except the one
' behind Cod_QualiRef is nullable, while its property exposes the plain type. So a getter run
' before its setter, or before the full constructor, finds no value. ColumnNames hands out one
' lazily created column-name object per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual builds the COM interface from the public members in declaration order, so adding,
''' removing or reordering members here changes that interface for early-bound COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class QualiForReferenciaInfo
Inherits Talledex.UAU.DAL.Info

	'''<summary>
	'''Construtor padrão
	'''</summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the properties rather than the fields, so any subclass override of a setter
	''' also runs here. After it returns, every nullable field holds a value, because each setter
	''' stores a non-nullable argument.
	''' </summary>
	Public Sub New(ByVal Cod_QualiRef As Int32, ByVal CodPes_QualiRef As Int32, ByVal CodQuali_QualiRef As Int32, ByVal RazaoSocial_QualiRef As String, ByVal Contatos_QualiRef As String, ByVal Fones_QualiRef As String, ByVal Obs_QualiRef As String, ByVal Consultados_QualiRef As Byte, ByVal Aprovados_QualiRef As Byte, ByVal UsrCad_QualiRef As String, ByVal DtCad_QualiRef As DateTime, ByVal UsrAlt_QualiRef As String, ByVal DtAlt_QualiRef As DateTime, ByVal Emp_QualiRef As Int16, ByVal Anexos_QualiREf As Int32)
	Me.Cod_QualiRef = Cod_QualiRef
	Me.CodPes_QualiRef = CodPes_QualiRef
	Me.CodQuali_QualiRef = CodQuali_QualiRef
	Me.RazaoSocial_QualiRef = RazaoSocial_QualiRef
	Me.Contatos_QualiRef = Contatos_QualiRef
	Me.Fones_QualiRef = Fones_QualiRef
	Me.Obs_QualiRef = Obs_QualiRef
	Me.Consultados_QualiRef = Consultados_QualiRef
	Me.Aprovados_QualiRef = Aprovados_QualiRef
	Me.UsrCad_QualiRef = UsrCad_QualiRef
	Me.DtCad_QualiRef = DtCad_QualiRef
	Me.UsrAlt_QualiRef = UsrAlt_QualiRef
	Me.DtAlt_QualiRef = DtAlt_QualiRef
	Me.Emp_QualiRef = Emp_QualiRef
	Me.Anexos_QualiREf = Anexos_QualiREf
	End Sub

	''' <summary>
	''' The only value-type field that is not nullable, so on a default-constructed object its
	''' property reads as zero instead of failing.
	''' </summary>
	Protected _Cod_QualiRef As Int32
	''' <summary>
	''' Nullable while its property is Int32: the setter widens into it, but the getter's narrowing
	''' conversion throws InvalidOperationException while the field holds no value, as it does after
	''' the parameterless constructor. The same holds for every nullable field below. Because the
	''' fields are protected, a subclass can test HasValue instead.
	''' </summary>
	Protected _CodPes_QualiRef As Int32?
	Protected _CodQuali_QualiRef As Int32?
	''' <summary>
	''' String fields start as Nothing, and their getters return that Nothing unchanged, so unlike
	''' the nullable fields they never throw when unset.
	''' </summary>
	Protected _RazaoSocial_QualiRef As String
	Protected _Contatos_QualiRef As String
	Protected _Fones_QualiRef As String
	Protected _Obs_QualiRef As String
	Protected _Consultados_QualiRef As Byte?
	Protected _Aprovados_QualiRef As Byte?
	Protected _UsrCad_QualiRef As String
	Protected _DtCad_QualiRef As DateTime?
	Protected _UsrAlt_QualiRef As String
	Protected _DtAlt_QualiRef As DateTime?
	Protected _Emp_QualiRef As Int16?
	Protected _Anexos_QualiREf As Int32?

	Public Overridable Property Cod_QualiRef() As Int32
		Get
			Cod_QualiRef = _Cod_QualiRef
		End Get
		Set(ByVal value As Int32)
			_Cod_QualiRef = value
		End Set
	End Property

	Public Overridable Property CodPes_QualiRef() As Int32
		Get
			' Assigning to the property name sets the getter's return value. Here that assignment
			' converts Int32? to Int32, which is the point where an unset field fails.
			CodPes_QualiRef = _CodPes_QualiRef
		End Get
		Set(ByVal value As Int32)
			_CodPes_QualiRef = value
		End Set
	End Property

	Public Overridable Property CodQuali_QualiRef() As Int32
		Get
			CodQuali_QualiRef = _CodQuali_QualiRef
		End Get
		Set(ByVal value As Int32)
			_CodQuali_QualiRef = value
		End Set
	End Property

	Public Overridable Property RazaoSocial_QualiRef() As String
		Get
			RazaoSocial_QualiRef = _RazaoSocial_QualiRef
		End Get
		Set(ByVal value As String)
			_RazaoSocial_QualiRef = value
		End Set
	End Property

	Public Overridable Property Contatos_QualiRef() As String
		Get
			Contatos_QualiRef = _Contatos_QualiRef
		End Get
		Set(ByVal value As String)
			_Contatos_QualiRef = value
		End Set
	End Property

	Public Overridable Property Fones_QualiRef() As String
		Get
			Fones_QualiRef = _Fones_QualiRef
		End Get
		Set(ByVal value As String)
			_Fones_QualiRef = value
		End Set
	End Property

	Public Overridable Property Obs_QualiRef() As String
		Get
			Obs_QualiRef = _Obs_QualiRef
		End Get
		Set(ByVal value As String)
			_Obs_QualiRef = value
		End Set
	End Property

	Public Overridable Property Consultados_QualiRef() As Byte
		Get
			Consultados_QualiRef = _Consultados_QualiRef
		End Get
		Set(ByVal value As Byte)
			_Consultados_QualiRef = value
		End Set
	End Property

	Public Overridable Property Aprovados_QualiRef() As Byte
		Get
			Aprovados_QualiRef = _Aprovados_QualiRef
		End Get
		Set(ByVal value As Byte)
			_Aprovados_QualiRef = value
		End Set
	End Property

	Public Overridable Property UsrCad_QualiRef() As String
		Get
			UsrCad_QualiRef = _UsrCad_QualiRef
		End Get
		Set(ByVal value As String)
			_UsrCad_QualiRef = value
		End Set
	End Property

	Public Overridable Property DtCad_QualiRef() As DateTime
		Get
			DtCad_QualiRef = _DtCad_QualiRef
		End Get
		Set(ByVal value As DateTime)
			_DtCad_QualiRef = value
		End Set
	End Property

	Public Overridable Property UsrAlt_QualiRef() As String
		Get
			UsrAlt_QualiRef = _UsrAlt_QualiRef
		End Get
		Set(ByVal value As String)
			_UsrAlt_QualiRef = value
		End Set
	End Property

	Public Overridable Property DtAlt_QualiRef() As DateTime
		Get
			DtAlt_QualiRef = _DtAlt_QualiRef
		End Get
		Set(ByVal value As DateTime)
			_DtAlt_QualiRef = value
		End Set
	End Property

	Public Overridable Property Emp_QualiRef() As Int16
		Get
			Emp_QualiRef = _Emp_QualiRef
		End Get
		Set(ByVal value As Int16)
			_Emp_QualiRef = value
		End Set
	End Property

	Public Overridable Property Anexos_QualiREf() As Int32
		Get
			Anexos_QualiREf = _Anexos_QualiREf
		End Get
		Set(ByVal value As Int32)
			_Anexos_QualiREf = value
		End Set
	End Property


	''' <summary>
	''' Cache behind ColumnNames; it stays Nothing until the first call.
	''' </summary>
	Private clf As _QualiForReferencia.QualiForReferenciaColumnNames
	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on every
	''' later call for this object.
	''' </summary>
	Public Function ColumnNames() As _QualiForReferencia.QualiForReferenciaColumnNames
		If clf Is Nothing Then clf = New _QualiForReferencia.QualiForReferenciaColumnNames
		Return clf
	End Function
End Class
