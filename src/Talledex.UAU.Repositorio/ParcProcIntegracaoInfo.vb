Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual builds a COM class interface from the public members in declaration order.
''' Reordering, adding or removing properties changes that interface for existing COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ParcProcIntegracaoInfo
	Inherits Talledex.UAU.DAL.Info

	#Region "Construtores"
	''' <summary>
	''' Construtor default
	''' </summary>
	Public Sub New()
	End Sub
	
	''' <summary>
	''' Construtor que recebe valores de todos os campos da tabela.
	''' </summary>
	Public Sub New(Empresa_Proc As Short, Num_Proc As Integer, Obra_Proc As String, NumParc_Proc As Short, DtVencParc_Proc As Date, DtPagParc_Proc As Date, ValorParc_Proc As Double, ProvParc_Proc As Byte, ChqNome_Proc As String, AcrescParc_Proc As Double, DescParc_Proc As Double, ObsPag_Proc As String, ObsEntreg_Proc As String, ObraFisc_Proc As String, EndEntr_Proc As String, EndPag_Proc As String, HistLanc_Proc As String, CategMovFin_Proc As String, HistLancPago_Proc As String, UsrConfDt_Proc As String, UsrConfVl_Proc As String, UsrConfQdade_Proc As String, Banco_Proc As Integer, Conta_Proc As String, TipoChq_Proc As String, EspecieDoc_proc as String, FormaPgto_proc as String, TipoPgto_proc as Byte, CodigoBarra_proc as String, ConvenioConta_Proc as String, CodPesNovoBeneficiario_proc as Integer, PixCopiaCola_proc as String, PixTxid_proc as String )

		' Assignments use the Overridable properties, so derived overrides run during
		' construction. This constructor also gives the four nullable-backed fields a value,
		' which makes their getters readable.
		Me.Empresa_Proc = Empresa_Proc
		Me.Num_Proc = Num_Proc
		Me.Obra_Proc = Obra_Proc
		Me.NumParc_Proc = NumParc_Proc
		Me.DtVencParc_Proc = DtVencParc_Proc
		Me.DtPagParc_Proc = DtPagParc_Proc
		Me.ValorParc_Proc = ValorParc_Proc
		Me.ProvParc_Proc = ProvParc_Proc
		Me.ChqNome_Proc = ChqNome_Proc
		Me.AcrescParc_Proc = AcrescParc_Proc
		Me.DescParc_Proc = DescParc_Proc
		Me.ObsPag_Proc = ObsPag_Proc
		Me.ObsEntreg_Proc = ObsEntreg_Proc
		Me.ObraFisc_Proc = ObraFisc_Proc
		Me.EndEntr_Proc = EndEntr_Proc
		Me.EndPag_Proc = EndPag_Proc
		Me.HistLanc_Proc = HistLanc_Proc
		Me.CategMovFin_Proc = CategMovFin_Proc
		Me.HistLancPago_Proc = HistLancPago_Proc
		Me.UsrConfDt_Proc = UsrConfDt_Proc
		Me.UsrConfVl_Proc = UsrConfVl_Proc
		Me.UsrConfQdade_Proc = UsrConfQdade_Proc
		Me.Banco_Proc = Banco_Proc
		Me.Conta_Proc = Conta_Proc
		Me.TipoChq_Proc = TipoChq_Proc
		Me.EspecieDoc_proc = EspecieDoc_proc
		Me.FormaPgto_proc = FormaPgto_proc
		Me.TipoPgto_proc = TipoPgto_proc
		Me.CodigoBarra_proc = CodigoBarra_proc
		Me.ConvenioConta_Proc = ConvenioConta_Proc
		Me.CodPesNovoBeneficiario_proc = CodPesNovoBeneficiario_proc
		Me.PixCopiaCola_proc = PixCopiaCola_proc
		Me.PixTxid_proc = PixTxid_proc

	End Sub
	#End Region

	#Region "Propriedades"
	''' <summary>
	''' Empresa_Proc : 
	''' </summary>
	Public Overridable Property Empresa_Proc() As Short

	''' <summary>
	''' Num_Proc : 
	''' </summary>
	Public Overridable Property Num_Proc() As Integer

	''' <summary>
	''' Obra_Proc : 
	''' </summary>
	Public Overridable Property Obra_Proc() As String

	''' <summary>
	''' NumParc_Proc : 
	''' </summary>
	Public Overridable Property NumParc_Proc() As Short

	''' <summary>
	''' DtVencParc_Proc : 
	''' </summary>
	Public Overridable Property DtVencParc_Proc() As Date

	''' <summary>
	''' DtPagParc_Proc : 
	''' </summary>
	Public Overridable Property DtPagParc_Proc() As Date

	''' <summary>
	''' ValorParc_Proc : 
	''' </summary>
	Public Overridable Property ValorParc_Proc() As Double

	''' <summary>
	''' ProvParc_Proc : 
	''' </summary>
	Public Overridable Property ProvParc_Proc() As Byte

	''' <summary>
	''' ChqNome_Proc : 
	''' </summary>
	Public Overridable Property ChqNome_Proc() As String

	''' <summary>
	''' AcrescParc_Proc : 
	''' </summary>
	Public Overridable Property AcrescParc_Proc() As Double

	''' <summary>
	''' DescParc_Proc : 
	''' </summary>
	Public Overridable Property DescParc_Proc() As Double

	''' <summary>
	''' ObsPag_Proc : 
	''' </summary>
	Public Overridable Property ObsPag_Proc() As String

	''' <summary>
	''' ObsEntreg_Proc : 
	''' </summary>
	Public Overridable Property ObsEntreg_Proc() As String

	''' <summary>
	''' ObraFisc_Proc : 
	''' </summary>
	Public Overridable Property ObraFisc_Proc() As String

	''' <summary>
	''' EndEntr_Proc : 
	''' </summary>
	Public Overridable Property EndEntr_Proc() As String

	''' <summary>
	''' EndPag_Proc : 
	''' </summary>
	Public Overridable Property EndPag_Proc() As String

	''' <summary>
	''' HistLanc_Proc : 
	''' </summary>
	Public Overridable Property HistLanc_Proc() As String

	''' <summary>
	''' CategMovFin_Proc : 
	''' </summary>
	Public Overridable Property CategMovFin_Proc() As String

	''' <summary>
	''' HistLancPago_Proc : 
	''' </summary>
	Public Overridable Property HistLancPago_Proc() As String

	''' <summary>
	''' UsrConfDt_Proc : 
	''' </summary>
	Public Overridable Property UsrConfDt_Proc() As String

	''' <summary>
	''' UsrConfVl_Proc : 
	''' </summary>
	Public Overridable Property UsrConfVl_Proc() As String

	''' <summary>
	''' UsrConfQdade_Proc : 
	''' </summary>
	Public Overridable Property UsrConfQdade_Proc() As String

	''' <summary>
	''' The nullable backing lets the record distinguish "not set" from 0. The default
	''' constructor leaves it Nothing, unlike the auto-properties, which default to 0 or Nothing
	''' silently.
	''' </summary>
	Private _Banco_Proc As Integer?
	''' <summary>
	''' Banco_Proc : 
	''' </summary>
	Public Overridable Property Banco_Proc() As Integer
		Get
			' This throws InvalidOperationException if read before a set. Callers using the
			' default constructor must assign Banco_Proc before reading it.
			Return _Banco_Proc.Value
		End Get
		Set(value As Integer)
			_Banco_Proc = value
		End Set
	End Property

	''' <summary>
	''' Conta_Proc : 
	''' </summary>
	Public Overridable Property Conta_Proc() As String

	''' <summary>
	''' TipoChq_Proc : 
	''' </summary>
	Public Overridable Property TipoChq_Proc() As String

	''' <summary>
	''' EspecieDoc_proc : 
	''' </summary>
	Public Overridable Property EspecieDoc_proc() As String

	''' <summary>
	''' FormaPgto_proc : 
	''' </summary>
	Public Overridable Property FormaPgto_proc() As String

	''' <summary>
	''' This is nullable for the same reason as Banco_Proc: "not set" stays distinct from 0.
	''' </summary>
	Private _TipoPgto_proc As Byte?
	''' <summary>
	''' TipoPgto_proc : 
	''' </summary>
	Public Overridable Property TipoPgto_proc() As Byte
		Get
			' This throws InvalidOperationException if TipoPgto_proc was never assigned.
			Return _TipoPgto_proc.Value
		End Get
		Set(value As Byte)
			_TipoPgto_proc = value
		End Set
	End Property

	''' <summary>
	''' CodigoBarra_proc : 
	''' </summary>
	Public Overridable Property CodigoBarra_proc() As String

	''' <summary>
	''' ConvenioConta_Proc : 
	''' </summary>
	Public Overridable Property ConvenioConta_Proc() As String

	''' <summary>
	''' This is nullable so "not set" is distinct from a code of 0.
	''' </summary>
	Private _CodPesNovoBeneficiario_proc As Integer?
	''' <summary>
	''' CodPesNovoBeneficiario_proc : 
	''' </summary>
	Public Overridable Property CodPesNovoBeneficiario_proc() As Integer
		Get
			' This throws InvalidOperationException when read before any assignment. Setting
			' it to 0 makes the read succeed.
			Return _CodPesNovoBeneficiario_proc.Value
		End Get
		Set(value As Integer)
			_CodPesNovoBeneficiario_proc = value
		End Set
	End Property

	''' <summary>
	''' PixCopiaCola_proc : 
	''' </summary>
	Public Overridable Property PixCopiaCola_proc() As String

	''' <summary>
	''' PixTxid_proc : 
	''' </summary>
	Public Overridable Property PixTxid_proc() As String

	#End Region

	#Region "Column Names"
	''' <summary>
	''' Aqui são definidos os nomes das colunas da tabela, que podem ser usados para construir uma pesquisa
	''' </summary>
	Public Function ColumnNames() As _ParcProcIntegracao.ParcProcIntegracaoColumnNames
		' The column-name object is created on the first call only. Later calls return the
		' same instance.
		If cfg Is Nothing Then
			cfg = New _ParcProcIntegracao.ParcProcIntegracaoColumnNames
		End If
		Return cfg
	End Function
	''' <summary>
	''' This is cached per record, so each ParcProcIntegracaoInfo holds its own column-name
	''' object once ColumnNames is called.
	''' </summary>
	Private cfg As _ParcProcIntegracao.ParcProcIntegracaoColumnNames
	#End Region

End Class
