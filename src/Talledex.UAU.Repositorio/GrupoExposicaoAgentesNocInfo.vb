' Holds twenty-one column values as read/write properties. Fourteen of them are kept in Nullable
' backing fields but exposed as non-nullable types. A fully populated instance comes from the
' twenty-one-argument constructor, which assigns every property; an instance from the empty
' constructor leaves those nullable fields unset, and reading any of their properties throws until
' it is assigned. All backing fields for the properties are Protected, so subclasses can read and
' write them directly, bypassing the Overridable setters. A column-names object is created on
' first request and cached.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicaoAgentesNocInfo
	Inherits Info

#Region "Constructores"
	''' <summary>
	''' After this constructor the fourteen Nullable fields have no value. Set each property before
	''' reading it, or the getter's .Value call throws InvalidOperationException.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' Seven Boolean parameters run back to back from EficaciaEPI_gExpAg to Higienizacao_gExpAg, so
	''' a shifted argument among them compiles silently. Every value is routed through the
	''' Overridable setters, where a subclass override would run.
	''' </summary>
	Public Sub New(NumGExp_gExpAg as Int32, CodAgenteNoc_gExpAg as String, TipoAgenteNoc_gExpAg as Int16, DescrAgenteNoc_gExpAg as String, TipoAvaliacao_gExpAg as Byte, IntConcDose_gExpAg as Double, LimiteTolerancia_gExpAg as Double, UnidadeMedida_gExpAg as Byte, TecnicaMedicao_gExpAg as String, UtilizaEPC_gExpAg as Byte, EficaciaEPC_gExpAg as Boolean, UtilizaEPI_gExpAg as Byte, EficaciaEPI_gExpAg as Boolean, MedProtecao_gExpAg as Boolean, CondFuncionamento_gExpAg as Boolean, UsoIninterrupto_gExpAg as Boolean, PrazoValidade_gExpAg as Boolean, PeriodicidadeTroca_gExpAg as Boolean, Higienizacao_gExpAg as Boolean, UsrAlt_gExpAg as String, DataAlt_gExpAg as DateTime)
		MyBase.New()
		Me.NumGExp_gExpAg = NumGExp_gExpAg
		Me.CodAgenteNoc_gExpAg = CodAgenteNoc_gExpAg
		Me.TipoAgenteNoc_gExpAg = TipoAgenteNoc_gExpAg
		Me.DescrAgenteNoc_gExpAg = DescrAgenteNoc_gExpAg
		Me.TipoAvaliacao_gExpAg = TipoAvaliacao_gExpAg
		Me.IntConcDose_gExpAg = IntConcDose_gExpAg
		Me.LimiteTolerancia_gExpAg = LimiteTolerancia_gExpAg
		Me.UnidadeMedida_gExpAg = UnidadeMedida_gExpAg
		Me.TecnicaMedicao_gExpAg = TecnicaMedicao_gExpAg
		Me.UtilizaEPC_gExpAg = UtilizaEPC_gExpAg
		Me.EficaciaEPC_gExpAg = EficaciaEPC_gExpAg
		Me.UtilizaEPI_gExpAg = UtilizaEPI_gExpAg
		Me.EficaciaEPI_gExpAg = EficaciaEPI_gExpAg
		Me.MedProtecao_gExpAg = MedProtecao_gExpAg
		Me.CondFuncionamento_gExpAg = CondFuncionamento_gExpAg
		Me.UsoIninterrupto_gExpAg = UsoIninterrupto_gExpAg
		Me.PrazoValidade_gExpAg = PrazoValidade_gExpAg
		Me.PeriodicidadeTroca_gExpAg = PeriodicidadeTroca_gExpAg
		Me.Higienizacao_gExpAg = Higienizacao_gExpAg
		Me.UsrAlt_gExpAg = UsrAlt_gExpAg
		Me.DataAlt_gExpAg = DataAlt_gExpAg
	End Sub
	#End Region

#Region "Propiedades"
	Protected _NumGExp_gExpAg as Int32
	Public Overridable Property NumGExp_gExpAg() As Int32
		Get
			Return _NumGExp_gExpAg
		End Get
		Set(Byval Value As Int32)
			_NumGExp_gExpAg = Value
		End Set
	End Property

	Protected _CodAgenteNoc_gExpAg as String
	Public Overridable Property CodAgenteNoc_gExpAg() As String
		Get
			Return _CodAgenteNoc_gExpAg
		End Get
		Set(Byval Value As String)
			_CodAgenteNoc_gExpAg = Value
		End Set
	End Property

	''' <summary>
	''' Short and Int16 name the same type, so the field and the property agree despite the
	''' different spelling.
	''' </summary>
	Protected _TipoAgenteNoc_gExpAg as Int16
	Public Overridable Property TipoAgenteNoc_gExpAg() As Short
		Get
			Return _TipoAgenteNoc_gExpAg
		End Get
		Set(Byval Value As Short)
			_TipoAgenteNoc_gExpAg = Value
		End Set
	End Property

	Protected _DescrAgenteNoc_gExpAg as String
	Public Overridable Property DescrAgenteNoc_gExpAg() As String
		Get
			Return _DescrAgenteNoc_gExpAg
		End Get
		Set(Byval Value As String)
			_DescrAgenteNoc_gExpAg = Value
		End Set
	End Property

	''' <summary>
	''' A subclass writing Nothing straight to this Protected field makes the getter throw
	''' InvalidOperationException again. Assigning through the property always stores a value.
	''' </summary>
	Protected _TipoAvaliacao_gExpAg as Nullable(Of Byte)
	Public Overridable Property TipoAvaliacao_gExpAg() As Byte
		Get
			Return _TipoAvaliacao_gExpAg.Value
		End Get
		Set(Byval Value As Byte)
			_TipoAvaliacao_gExpAg = Value
		End Set
	End Property

	''' <summary>
	''' The Double getter returns the stored value unchanged, and reading before any assignment
	''' throws rather than returning 0.
	''' </summary>
	Protected _IntConcDose_gExpAg as Nullable(Of Double)
	Public Overridable Property IntConcDose_gExpAg() As Double
		Get
			Return _IntConcDose_gExpAg.Value
		End Get
		Set(Byval Value As Double)
			_IntConcDose_gExpAg = Value
		End Set
	End Property

	''' <summary>
	''' As with IntConcDose_gExpAg, only a field with HasValue True is readable. Code that needs to
	''' test for absence must inspect the Protected field, since the property cannot report it.
	''' </summary>
	Protected _LimiteTolerancia_gExpAg as Nullable(Of Double)
	Public Overridable Property LimiteTolerancia_gExpAg() As Double
		Get
			Return _LimiteTolerancia_gExpAg.Value
		End Get
		Set(Byval Value As Double)
			_LimiteTolerancia_gExpAg = Value
		End Set
	End Property

	Protected _UnidadeMedida_gExpAg as Nullable(Of Byte)
	Public Overridable Property UnidadeMedida_gExpAg() As Byte
		Get
			Return _UnidadeMedida_gExpAg.Value
		End Get
		Set(Byval Value As Byte)
			_UnidadeMedida_gExpAg = Value
		End Set
	End Property

	''' <summary>
	''' This is a plain String field, so it reads as Nothing when unset and never throws.
	''' </summary>
	Protected _TecnicaMedicao_gExpAg as String
	Public Overridable Property TecnicaMedicao_gExpAg() As String
		Get
			Return _TecnicaMedicao_gExpAg
		End Get
		Set(Byval Value As String)
			_TecnicaMedicao_gExpAg = Value
		End Set
	End Property

	Protected _UtilizaEPC_gExpAg as Nullable(Of Byte)
	Public Overridable Property UtilizaEPC_gExpAg() As Byte
		Get
			Return _UtilizaEPC_gExpAg.Value
		End Get
		Set(Byval Value As Byte)
			_UtilizaEPC_gExpAg = Value
		End Set
	End Property

	''' <summary>
	''' This Boolean is read through .Value, so an unset read throws instead of defaulting to False
	''' as a plain Boolean field would.
	''' </summary>
	Protected _EficaciaEPC_gExpAg as Nullable(Of Boolean)
	Public Overridable Property EficaciaEPC_gExpAg() As Boolean
		Get
			Return _EficaciaEPC_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_EficaciaEPC_gExpAg = Value
		End Set
	End Property

	Protected _UtilizaEPI_gExpAg as Nullable(Of Byte)
	Public Overridable Property UtilizaEPI_gExpAg() As Byte
		Get
			Return _UtilizaEPI_gExpAg.Value
		End Get
		Set(Byval Value As Byte)
			_UtilizaEPI_gExpAg = Value
		End Set
	End Property

	Protected _EficaciaEPI_gExpAg as Nullable(Of Boolean)
	Public Overridable Property EficaciaEPI_gExpAg() As Boolean
		Get
			Return _EficaciaEPI_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_EficaciaEPI_gExpAg = Value
		End Set
	End Property

	Protected _MedProtecao_gExpAg as Nullable(Of Boolean)
	Public Overridable Property MedProtecao_gExpAg() As Boolean
		Get
			Return _MedProtecao_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_MedProtecao_gExpAg = Value
		End Set
	End Property

	Protected _CondFuncionamento_gExpAg as Nullable(Of Boolean)
	Public Overridable Property CondFuncionamento_gExpAg() As Boolean
		Get
			Return _CondFuncionamento_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_CondFuncionamento_gExpAg = Value
		End Set
	End Property

	Protected _UsoIninterrupto_gExpAg as Nullable(Of Boolean)
	Public Overridable Property UsoIninterrupto_gExpAg() As Boolean
		Get
			Return _UsoIninterrupto_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_UsoIninterrupto_gExpAg = Value
		End Set
	End Property

	Protected _PrazoValidade_gExpAg as Nullable(Of Boolean)
	Public Overridable Property PrazoValidade_gExpAg() As Boolean
		Get
			Return _PrazoValidade_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_PrazoValidade_gExpAg = Value
		End Set
	End Property

	Protected _PeriodicidadeTroca_gExpAg as Nullable(Of Boolean)
	Public Overridable Property PeriodicidadeTroca_gExpAg() As Boolean
		Get
			Return _PeriodicidadeTroca_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_PeriodicidadeTroca_gExpAg = Value
		End Set
	End Property

	Protected _Higienizacao_gExpAg as Nullable(Of Boolean)
	Public Overridable Property Higienizacao_gExpAg() As Boolean
		Get
			Return _Higienizacao_gExpAg.Value
		End Get
		Set(Byval Value As Boolean)
			_Higienizacao_gExpAg = Value
		End Set
	End Property

	Protected _UsrAlt_gExpAg as String
	Public Overridable Property UsrAlt_gExpAg() As String
		Get
			Return _UsrAlt_gExpAg
		End Get
		Set(Byval Value As String)
			_UsrAlt_gExpAg = Value
		End Set
	End Property

	''' <summary>
	''' Not Nullable, so an unset value reads as DateTime.MinValue without an exception, unlike the
	''' Nullable fields above.
	''' </summary>
	Protected _DataAlt_gExpAg as DateTime
	Public Overridable Property DataAlt_gExpAg() As DateTime
		Get
			Return _DataAlt_gExpAg
		End Get
		Set(Byval Value As DateTime)
			_DataAlt_gExpAg = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrupoExposicaoAgentesNoc.GrupoExposicaoAgentesNocColumnNames
	''' <summary>
	''' Builds the column-names object on the first call and keeps it in the Private field, so every
	''' later call on this instance returns the same object.
	''' </summary>
	Public Function ColumnNames As _GrupoExposicaoAgentesNoc.GrupoExposicaoAgentesNocColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrupoExposicaoAgentesNoc.GrupoExposicaoAgentesNocColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
