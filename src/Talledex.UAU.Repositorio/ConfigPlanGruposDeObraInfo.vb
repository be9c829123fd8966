' Holds one row made of a code string and twelve Byte-valued options as a mutable object. Every
' backing field is Protected, so a subclass can write a field directly and skip the property
' setter, including any override of it. The thirteen-argument constructor assigns every value in
' declaration order through the Overridable setters. The parameterless constructor leaves the
' string as Nothing and every Byte at 0. ColumnNames lazily builds a per-instance column-names
' object.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members to COM as a generated dual interface, so changing, adding or
''' reordering members changes what existing COM callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigPlanGruposDeObraInfo
	Inherits Info


	#Region "Properties"

	''' <summary>
	''' The setter makes no check, so the value may be Nothing or empty. The parameterless
	''' constructor leaves it as Nothing.
	''' </summary>
	Public Overridable Property CodGrpObra_cvgo As String
		Get
			Return _CodGrpObra_cvgo
		End Get
		Set (ByVal value As String)
			_CodGrpObra_cvgo = value
		End Set
	End Property

	''' <summary>
	''' Protected, so subclasses can assign it directly and bypass the setter above and any override
	''' of it.
	''' </summary>
	Protected _CodGrpObra_cvgo As String

	''' <summary>
	''' Each Byte option takes 0 to 255. Under Option Strict On, passing an Integer needs CByte, and
	''' CByte(300) throws OverflowException.
	''' </summary>
	Public Overridable Property TipoPlanejamentoVerba_cvgo As Byte
		Get
			Return _TipoPlanejamentoVerba_cvgo
		End Get
		Set (ByVal value As Byte)
			_TipoPlanejamentoVerba_cvgo = value
		End Set
	End Property

	Protected _TipoPlanejamentoVerba_cvgo As Byte

	Public Overridable Property TipoPlanejamentoFisico_cvgo As Byte
		Get
			Return _TipoPlanejamentoFisico_cvgo
		End Get
		Set (ByVal value As Byte)
			_TipoPlanejamentoFisico_cvgo = value
		End Set
	End Property

	Protected _TipoPlanejamentoFisico_cvgo As Byte

	Public Overridable Property TestarCategInsumos_cvgo As Byte
		Get
			Return _TestarCategInsumos_cvgo
		End Get
		Set (ByVal value As Byte)
			_TestarCategInsumos_cvgo = value
		End Set
	End Property

	Protected _TestarCategInsumos_cvgo As Byte

	Public Overridable Property DiaUtilGantt_cvgo As Byte
		Get
			Return _DiaUtilGantt_cvgo
		End Get
		Set (ByVal value As Byte)
			_DiaUtilGantt_cvgo = value
		End Set
	End Property

	Protected _DiaUtilGantt_cvgo As Byte

	Public Overridable Property ValidarCustoGestao_cvgo As Byte
		Get
			Return _ValidarCustoGestao_cvgo
		End Get
		Set (ByVal value As Byte)
			_ValidarCustoGestao_cvgo = value
		End Set
	End Property

	Protected _ValidarCustoGestao_cvgo As Byte

	Public Overridable Property ControlarEstornoPlan_cvgo As Byte
		Get
			Return _ControlarEstornoPlan_cvgo
		End Get
		Set (ByVal value As Byte)
			_ControlarEstornoPlan_cvgo = value
		End Set
	End Property

	Protected _ControlarEstornoPlan_cvgo As Byte

	Public Overridable Property NaoControlarSolicitacaoAprovPlan_cvgo As Byte
		Get
			Return _NaoControlarSolicitacaoAprovPlan_cvgo
		End Get
		Set (ByVal value As Byte)
			_NaoControlarSolicitacaoAprovPlan_cvgo = value
		End Set
	End Property

	Protected _NaoControlarSolicitacaoAprovPlan_cvgo As Byte

	Public Overridable Property ApropriarCustoAutomatico_cvgo As Byte
		Get
			Return _ApropriarCustoAutomatico_cvgo
		End Get
		Set (ByVal value As Byte)
			_ApropriarCustoAutomatico_cvgo = value
		End Set
	End Property

	Protected _ApropriarCustoAutomatico_cvgo As Byte

	Public Overridable Property ApropriarCustoPorPgto_cvgo As Byte
		Get
			Return _ApropriarCustoPorPgto_cvgo
		End Get
		Set (ByVal value As Byte)
			_ApropriarCustoPorPgto_cvgo = value
		End Set
	End Property

	Protected _ApropriarCustoPorPgto_cvgo As Byte

	Public Overridable Property ApontarSIAplicacaoMaterial_cvgo As Byte
		Get
			Return _ApontarSIAplicacaoMaterial_cvgo
		End Get
		Set (ByVal value As Byte)
			_ApontarSIAplicacaoMaterial_cvgo = value
		End Set
	End Property

	Protected _ApontarSIAplicacaoMaterial_cvgo As Byte

	Public Overridable Property ControlarLimite_cvgo As Byte
		Get
			Return _ControlarLimite_cvgo
		End Get
		Set (ByVal value As Byte)
			_ControlarLimite_cvgo = value
		End Set
	End Property

	Protected _ControlarLimite_cvgo As Byte

	Public Overridable Property ConsumirSaldoListaFatDireto_cvgo As Byte
		Get
			Return _ConsumirSaldoListaFatDireto_cvgo
		End Get
		Set (ByVal value As Byte)
			_ConsumirSaldoListaFatDireto_cvgo = value
		End Set
	End Property

	Protected _ConsumirSaldoListaFatDireto_cvgo As Byte


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' Built on the first call and kept in _columnNames, so repeated calls on one instance share a
	''' single column-names object.
	''' </summary>
	Public Function ColumnNames() As _ConfigPlanGruposDeObra.ConfigPlanGruposDeObraColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigPlanGruposDeObra.ConfigPlanGruposDeObraColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigPlanGruposDeObra.ConfigPlanGruposDeObraColumnNames

	#End Region

	#Region "Constructors"

	''' <summary>
	''' Leaves CodGrpObra_cvgo as Nothing and all twelve Byte options at 0.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Assignments go through Overridable properties, so a subclass's setter override runs here,
	''' before the subclass's own field initializers and constructor body have run.
	''' </summary>
	Public Sub New(ByVal CodGrpObra_cvgo As String, ByVal TipoPlanejamentoVerba_cvgo As Byte, ByVal TipoPlanejamentoFisico_cvgo As Byte, ByVal TestarCategInsumos_cvgo As Byte, ByVal DiaUtilGantt_cvgo As Byte, ByVal ValidarCustoGestao_cvgo As Byte, ByVal ControlarEstornoPlan_cvgo As Byte, ByVal NaoControlarSolicitacaoAprovPlan_cvgo As Byte, ByVal ApropriarCustoAutomatico_cvgo As Byte, ByVal ApropriarCustoPorPgto_cvgo As Byte, ByVal ApontarSIAplicacaoMaterial_cvgo As Byte, ByVal ControlarLimite_cvgo As Byte, ByVal ConsumirSaldoListaFatDireto_cvgo As Byte)

		Me.CodGrpObra_cvgo = CodGrpObra_cvgo
		Me.TipoPlanejamentoVerba_cvgo = TipoPlanejamentoVerba_cvgo
		Me.TipoPlanejamentoFisico_cvgo = TipoPlanejamentoFisico_cvgo
		Me.TestarCategInsumos_cvgo = TestarCategInsumos_cvgo
		Me.DiaUtilGantt_cvgo = DiaUtilGantt_cvgo
		Me.ValidarCustoGestao_cvgo = ValidarCustoGestao_cvgo
		Me.ControlarEstornoPlan_cvgo = ControlarEstornoPlan_cvgo
		Me.NaoControlarSolicitacaoAprovPlan_cvgo = NaoControlarSolicitacaoAprovPlan_cvgo
		Me.ApropriarCustoAutomatico_cvgo = ApropriarCustoAutomatico_cvgo
		Me.ApropriarCustoPorPgto_cvgo = ApropriarCustoPorPgto_cvgo
		Me.ApontarSIAplicacaoMaterial_cvgo = ApontarSIAplicacaoMaterial_cvgo
		Me.ControlarLimite_cvgo = ControlarLimite_cvgo
		Me.ConsumirSaldoListaFatDireto_cvgo = ConsumirSaldoListaFatDireto_cvgo
	End Sub


	#End Region

End Class
