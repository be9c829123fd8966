' Holds one row of thirteen typed values as a mutable object. The values are filled one property
' at a time or through the thirteen-argument constructor, which assigns them in declaration order
' through the Overridable setters. PeriodoInadipIni_csa, PeriodoInadipFim_csa and
' BuscarVendaQuitada_csa sit on nullable fields whose getters read .Value, so each throws
' InvalidOperationException if it is read before being set. The other values fall back to their
' type defaults. ColumnNames lazily creates and caches a per-instance column-names object.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigSeguroAutoInfo
	Inherits Info


	#Region "Properties"

	Public Overridable Property Num_csa As Integer
		Get
			Return _Num_csa
		End Get
		Set (ByVal value As Integer)
			_Num_csa = value
		End Set
	End Property

	Private _Num_csa As Integer

	''' <summary>
	''' Byte fields here take 0 to 255, and CByte(256) throws OverflowException.
	''' </summary>
	Public Overridable Property RefDataGeracaoMes_csa As Byte
		Get
			Return _RefDataGeracaoMes_csa
		End Get
		Set (ByVal value As Byte)
			_RefDataGeracaoMes_csa = value
		End Set
	End Property

	Private _RefDataGeracaoMes_csa As Byte

	Public Overridable Property RefDataCalcDia_csa As Byte
		Get
			Return _RefDataCalcDia_csa
		End Get
		Set (ByVal value As Byte)
			_RefDataCalcDia_csa = value
		End Set
	End Property

	Private _RefDataCalcDia_csa As Byte

	Public Overridable Property RefDataCalcMes_csa As Byte
		Get
			Return _RefDataCalcMes_csa
		End Get
		Set (ByVal value As Byte)
			_RefDataCalcMes_csa = value
		End Set
	End Property

	Private _RefDataCalcMes_csa As Byte

	Public Overridable Property Competencia_csa As Byte
		Get
			Return _Competencia_csa
		End Get
		Set (ByVal value As Byte)
			_Competencia_csa = value
		End Set
	End Property

	Private _Competencia_csa As Byte

	Public Overridable Property TipoVenc_csa As String
		Get
			Return _TipoVenc_csa
		End Get
		Set (ByVal value As String)
			_TipoVenc_csa = value
		End Set
	End Property

	Private _TipoVenc_csa As String

	''' <summary>
	''' Nullable Short read through .Value, so it throws until assigned. Accepted values run from
	''' -32768 to 32767, and CShort(40000) throws OverflowException.
	''' </summary>
	Public Overridable Property PeriodoInadipIni_csa As Short
		Get
			Return _PeriodoInadipIni_csa.Value
		End Get
		Set (ByVal value As Short)
			_PeriodoInadipIni_csa = value
		End Set
	End Property

	Private _PeriodoInadipIni_csa As Short?

	Public Overridable Property UsrCad_csa As String
		Get
			Return _UsrCad_csa
		End Get
		Set (ByVal value As String)
			_UsrCad_csa = value
		End Set
	End Property

	Private _UsrCad_csa As String

	Public Overridable Property DataCad_csa As Date
		Get
			Return _DataCad_csa
		End Get
		Set (ByVal value As Date)
			_DataCad_csa = value
		End Set
	End Property

	Private _DataCad_csa As Date

	''' <summary>
	''' Set independently of PeriodoInadipIni_csa, so one of the pair can hold a value while reading
	''' the other still throws.
	''' </summary>
	Public Overridable Property PeriodoInadipFim_csa As Short
		Get
			Return _PeriodoInadipFim_csa.Value
		End Get
		Set (ByVal value As Short)
			_PeriodoInadipFim_csa = value
		End Set
	End Property

	Private _PeriodoInadipFim_csa As Short?

	Public Overridable Property TipoFiltroInadip_csa As Byte
		Get
			Return _TipoFiltroInadip_csa
		End Get
		Set (ByVal value As Byte)
			_TipoFiltroInadip_csa = value
		End Set
	End Property

	Private _TipoFiltroInadip_csa As Byte

	Public Overridable Property DiaExecProUau_csa As Byte
		Get
			Return _DiaExecProUau_csa
		End Get
		Set (ByVal value As Byte)
			_DiaExecProUau_csa = value
		End Set
	End Property

	Private _DiaExecProUau_csa As Byte

	''' <summary>
	''' A nullable Boolean read through .Value, so before assignment it returns neither False nor
	''' True and instead throws InvalidOperationException.
	''' </summary>
	Public Overridable Property BuscarVendaQuitada_csa As Boolean
		Get
			Return _BuscarVendaQuitada_csa.Value
		End Get
		Set (ByVal value As Boolean)
			_BuscarVendaQuitada_csa = value
		End Set
	End Property

	Private _BuscarVendaQuitada_csa As Boolean?


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' The first call builds the column-names object into _columnNames, and every later call on
	''' this instance returns it.
	''' </summary>
	Public Function ColumnNames() As _ConfigSeguroAuto.ConfigSeguroAutoColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigSeguroAuto.ConfigSeguroAutoColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigSeguroAuto.ConfigSeguroAutoColumnNames

	#End Region

	#Region "Constructors"

	''' <summary>
	''' Leaves the three nullable-backed properties without values, so reading any of them throws
	''' until it is set.
	''' </summary>
	Public Sub New()

	End Sub

	Public Sub New(ByVal Num_csa As Integer, ByVal RefDataGeracaoMes_csa As Byte, ByVal RefDataCalcDia_csa As Byte, ByVal RefDataCalcMes_csa As Byte, ByVal Competencia_csa As Byte, ByVal TipoVenc_csa As String, ByVal PeriodoInadipIni_csa As Short, ByVal UsrCad_csa As String, ByVal DataCad_csa As Date, ByVal PeriodoInadipFim_csa As Short, ByVal TipoFiltroInadip_csa As Byte, ByVal DiaExecProUau_csa As Byte, ByVal BuscarVendaQuitada_csa As Boolean)

		Me.Num_csa = Num_csa
		Me.RefDataGeracaoMes_csa = RefDataGeracaoMes_csa
		Me.RefDataCalcDia_csa = RefDataCalcDia_csa
		Me.RefDataCalcMes_csa = RefDataCalcMes_csa
		Me.Competencia_csa = Competencia_csa
		Me.TipoVenc_csa = TipoVenc_csa
		Me.PeriodoInadipIni_csa = PeriodoInadipIni_csa
		Me.UsrCad_csa = UsrCad_csa
		Me.DataCad_csa = DataCad_csa
		Me.PeriodoInadipFim_csa = PeriodoInadipFim_csa
		Me.TipoFiltroInadip_csa = TipoFiltroInadip_csa
		Me.DiaExecProUau_csa = DiaExecProUau_csa
		Me.BuscarVendaQuitada_csa = BuscarVendaQuitada_csa
	End Sub


	#End Region

End Class
