' Builds column parameters for aggregate queries on this entity and registers them with the
' entity's Query object. AggregateClause wraps one BusinessEntity and exposes one read-only
' property per column. On the first read, a property asks the nested TearOffAggregateParameter to
' build an AggregateParameter and add it to the query, then caches the result so later reads
' return that same object without adding it again. AggregateClauseReset clears every cached
' parameter and flushes the query's aggregate parameters, so the next read of a column registers a
' fresh one. The clause and its tear-off share one entity reference, and that entity must not be
' Nothing when any column property is first read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Parc_Proc
	Inherits SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' The entity is stored without any check. A Nothing entity is accepted here, and the
		''' failure only appears on the first column read, when the tear-off dereferences
		''' _entity.Query and raises a NullReferenceException.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first use and then kept for the life of the clause.
		''' AggregateClauseReset does not clear it, and it needs no clearing because it holds only
		''' the back reference to this clause and no per-column state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Nothing is allocated until some column property is read for the first time.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so the getters can reach its private _entity field; a nested
			''' class in Visual Basic may read private members of the class that contains it.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Pairs the column name, written as a string, with the Parameters member of the same
			''' name. When adding a column, the property name, the string and the member all follow
			''' the same spelling, including the mixed _proc and _Proc casing.
			''' </summary>
			Public ReadOnly Property Empresa_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_proc", Parameters.Empresa_proc)
					' Registration happens inside the getter itself, so every evaluation of this
					' property changes the query. A second read adds a second parameter, and so
					' does any tool that evaluates properties.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Proc() As AggregateParameter
				Get
					' Worked example: reading clause.TearOff.Obra_Proc twice yields two distinct
					' AggregateParameter objects and two AddAggregateParameter calls. Reading
					' clause.Obra_Proc twice yields one object and one call.
					Dim where As AggregateParameter = New AggregateParameter("Obra_Proc", Parameters.Obra_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Num_Proc", Parameters.Num_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumParc_Proc", Parameters.NumParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter does not depend on the column's data type. Between properties, only the
			''' name string and the Parameters member change.
			''' </summary>
			Public ReadOnly Property DtVencParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtVencParc_Proc", Parameters.DtVencParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtPagParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtPagParc_Proc", Parameters.DtPagParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorParc_Proc", Parameters.ValorParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProvParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ProvParc_Proc", Parameters.ProvParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlDocFisc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VlDocFisc_Proc", Parameters.VlDocFisc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The casing of StatusParc_proc is used consistently in the property name, the string
			''' and the Parameters member; a mismatch between those three would pass a name and a
			''' parameter that refer to different columns.
			''' </summary>
			Public ReadOnly Property StatusParc_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusParc_proc", Parameters.StatusParc_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BanContParc_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BanContParc_proc", Parameters.BanContParc_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The back reference is set once in the constructor and never replaced. Every getter
			''' reaches _entity.Query through it, so a tear-off built from a clause with no entity
			''' fails on its first read.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Cached access: the first read delegates to the tear-off, which builds and registers the
		''' parameter, and later reads return the stored object. Example: read Empresa_proc twice
		''' and Query has received one parameter. Call AggregateClauseReset and the field goes back
		''' to Nothing. Read Empresa_proc once more and a new parameter is built and registered.
		''' </summary>
		Public ReadOnly Property Empresa_proc() As AggregateParameter
			Get
				' The Nothing test is the only marker that the column has already been registered
				' since the last reset. This is why only AggregateClauseReset, which also flushes
				' the query, should set these fields back to Nothing.
				If _Empresa_proc_W Is Nothing Then
					_Empresa_proc_W = TearOff.Empresa_proc
				End If
				Return _Empresa_proc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Proc() As AggregateParameter
			Get
				If _Obra_Proc_W Is Nothing Then
					_Obra_Proc_W = TearOff.Obra_Proc
				End If
				Return _Obra_Proc_W
			End Get
		End Property

		Public ReadOnly Property Num_Proc() As AggregateParameter
			Get
				If _Num_Proc_W Is Nothing Then
					_Num_Proc_W = TearOff.Num_Proc
				End If
				Return _Num_Proc_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Proc() As AggregateParameter
			Get
				If _NumParc_Proc_W Is Nothing Then
					_NumParc_Proc_W = TearOff.NumParc_Proc
				End If
				Return _NumParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property DtVencParc_Proc() As AggregateParameter
			Get
				If _DtVencParc_Proc_W Is Nothing Then
					_DtVencParc_Proc_W = TearOff.DtVencParc_Proc
				End If
				Return _DtVencParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property DtPagParc_Proc() As AggregateParameter
			Get
				If _DtPagParc_Proc_W Is Nothing Then
					_DtPagParc_Proc_W = TearOff.DtPagParc_Proc
				End If
				Return _DtPagParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_Proc() As AggregateParameter
			Get
				If _ValorParc_Proc_W Is Nothing Then
					_ValorParc_Proc_W = TearOff.ValorParc_Proc
				End If
				Return _ValorParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property ProvParc_Proc() As AggregateParameter
			Get
				If _ProvParc_Proc_W Is Nothing Then
					_ProvParc_Proc_W = TearOff.ProvParc_Proc
				End If
				Return _ProvParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property VlDocFisc_Proc() As AggregateParameter
			Get
				If _VlDocFisc_Proc_W Is Nothing Then
					_VlDocFisc_Proc_W = TearOff.VlDocFisc_Proc
				End If
				Return _VlDocFisc_Proc_W
			End Get
		End Property

		Public ReadOnly Property StatusParc_proc() As AggregateParameter
			Get
				If _StatusParc_proc_W Is Nothing Then
					_StatusParc_proc_W = TearOff.StatusParc_proc
				End If
				Return _StatusParc_proc_W
			End Get
		End Property

		Public ReadOnly Property BanContParc_proc() As AggregateParameter
			Get
				If _BanContParc_proc_W Is Nothing Then
					_BanContParc_proc_W = TearOff.BanContParc_proc
				End If
				Return _BanContParc_proc_W
			End Get
		End Property

		''' <summary>
		''' From here on, each column follows the same cache-then-delegate pattern through the
		''' TearOff instance. Adding a column needs three pieces together: a getter here, a _W field
		''' below, and a line in AggregateClauseReset. Without the reset line, the field would keep
		''' returning a parameter that the flushed query no longer holds.
		''' </summary>
		Public ReadOnly Property Conta_Proc() As AggregateParameter
			Get
				If _Conta_Proc_W Is Nothing Then
					_Conta_Proc_W = TearOff.Conta_Proc
				End If
				Return _Conta_Proc_W
			End Get
		End Property

		Public ReadOnly Property TipopagParc_proc() As AggregateParameter
			Get
				If _TipopagParc_proc_W Is Nothing Then
					_TipopagParc_proc_W = TearOff.TipopagParc_proc
				End If
				Return _TipopagParc_proc_W
			End Get
		End Property

		Public ReadOnly Property PrioParc_Proc() As AggregateParameter
			Get
				If _PrioParc_Proc_W Is Nothing Then
					_PrioParc_Proc_W = TearOff.PrioParc_Proc
				End If
				Return _PrioParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property UsrConfDt_Proc() As AggregateParameter
			Get
				If _UsrConfDt_Proc_W Is Nothing Then
					_UsrConfDt_Proc_W = TearOff.UsrConfDt_Proc
				End If
				Return _UsrConfDt_Proc_W
			End Get
		End Property

		Public ReadOnly Property UsrConfVl_Proc() As AggregateParameter
			Get
				If _UsrConfVl_Proc_W Is Nothing Then
					_UsrConfVl_Proc_W = TearOff.UsrConfVl_Proc
				End If
				Return _UsrConfVl_Proc_W
			End Get
		End Property

		Public ReadOnly Property UsrConfQdade_Proc() As AggregateParameter
			Get
				If _UsrConfQdade_Proc_W Is Nothing Then
					_UsrConfQdade_Proc_W = TearOff.UsrConfQdade_Proc
				End If
				Return _UsrConfQdade_Proc_W
			End Get
		End Property

		Public ReadOnly Property UsrConfEmiss_Proc() As AggregateParameter
			Get
				If _UsrConfEmiss_Proc_W Is Nothing Then
					_UsrConfEmiss_Proc_W = TearOff.UsrConfEmiss_Proc
				End If
				Return _UsrConfEmiss_Proc_W
			End Get
		End Property

		''' <summary>
		''' Like every property in this list, this getter takes no argument and performs no
		''' comparison itself; it only hands back the parameter object for the caller to configure.
		''' </summary>
		Public ReadOnly Property Conf_Proc() As AggregateParameter
			Get
				If _Conf_Proc_W Is Nothing Then
					_Conf_Proc_W = TearOff.Conf_Proc
				End If
				Return _Conf_Proc_W
			End Get
		End Property

		Public ReadOnly Property ConfEmissao_Proc() As AggregateParameter
			Get
				If _ConfEmissao_Proc_W Is Nothing Then
					_ConfEmissao_Proc_W = TearOff.ConfEmissao_Proc
				End If
				Return _ConfEmissao_Proc_W
			End Get
		End Property

		Public ReadOnly Property TipoChq_Proc() As AggregateParameter
			Get
				If _TipoChq_Proc_W Is Nothing Then
					_TipoChq_Proc_W = TearOff.TipoChq_Proc
				End If
				Return _TipoChq_Proc_W
			End Get
		End Property

		Public ReadOnly Property ChqNome_Proc() As AggregateParameter
			Get
				If _ChqNome_Proc_W Is Nothing Then
					_ChqNome_Proc_W = TearOff.ChqNome_Proc
				End If
				Return _ChqNome_Proc_W
			End Get
		End Property

		Public ReadOnly Property AcrescParc_Proc() As AggregateParameter
			Get
				If _AcrescParc_Proc_W Is Nothing Then
					_AcrescParc_Proc_W = TearOff.AcrescParc_Proc
				End If
				Return _AcrescParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property DescParc_Proc() As AggregateParameter
			Get
				If _DescParc_Proc_W Is Nothing Then
					_DescParc_Proc_W = TearOff.DescParc_Proc
				End If
				Return _DescParc_Proc_W
			End Get
		End Property

		Public ReadOnly Property DocEntreg_Proc() As AggregateParameter
			Get
				If _DocEntreg_Proc_W Is Nothing Then
					_DocEntreg_Proc_W = TearOff.DocEntreg_Proc
				End If
				Return _DocEntreg_Proc_W
			End Get
		End Property

		Public ReadOnly Property DataConfDt_Proc() As AggregateParameter
			Get
				If _DataConfDt_Proc_W Is Nothing Then
					_DataConfDt_Proc_W = TearOff.DataConfDt_Proc
				End If
				Return _DataConfDt_Proc_W
			End Get
		End Property

		Public ReadOnly Property DataConfVl_Proc() As AggregateParameter
			Get
				If _DataConfVl_Proc_W Is Nothing Then
					_DataConfVl_Proc_W = TearOff.DataConfVl_Proc
				End If
				Return _DataConfVl_Proc_W
			End Get
		End Property

		Public ReadOnly Property DataConfQdade_Proc() As AggregateParameter
			Get
				If _DataConfQdade_Proc_W Is Nothing Then
					_DataConfQdade_Proc_W = TearOff.DataConfQdade_Proc
				End If
				Return _DataConfQdade_Proc_W
			End Get
		End Property

		Public ReadOnly Property CodigoBarra_Proc() As AggregateParameter
			Get
				If _CodigoBarra_Proc_W Is Nothing Then
					_CodigoBarra_Proc_W = TearOff.CodigoBarra_Proc
				End If
				Return _CodigoBarra_Proc_W
			End Get
		End Property

		Public ReadOnly Property StatusBoleto_Proc() As AggregateParameter
			Get
				If _StatusBoleto_Proc_W Is Nothing Then
					_StatusBoleto_Proc_W = TearOff.StatusBoleto_Proc
				End If
				Return _StatusBoleto_Proc_W
			End Get
		End Property

		''' <summary>
		''' The pattern is the same as the columns above. A Nothing result is not possible here
		''' unless the tear-off member returns Nothing, in which case the next read would call the
		''' tear-off again.
		''' </summary>
		Public ReadOnly Property Grupo_Proc() As AggregateParameter
			Get
				If _Grupo_Proc_W Is Nothing Then
					_Grupo_Proc_W = TearOff.Grupo_Proc
				End If
				Return _Grupo_Proc_W
			End Get
		End Property

		Public ReadOnly Property DocFiscal_Proc() As AggregateParameter
			Get
				If _DocFiscal_Proc_W Is Nothing Then
					_DocFiscal_Proc_W = TearOff.DocFiscal_Proc
				End If
				Return _DocFiscal_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObsPag_Proc() As AggregateParameter
			Get
				If _ObsPag_Proc_W Is Nothing Then
					_ObsPag_Proc_W = TearOff.ObsPag_Proc
				End If
				Return _ObsPag_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObsEntreg_Proc() As AggregateParameter
			Get
				If _ObsEntreg_Proc_W Is Nothing Then
					_ObsEntreg_Proc_W = TearOff.ObsEntreg_Proc
				End If
				Return _ObsEntreg_Proc_W
			End Get
		End Property

		Public ReadOnly Property DtDocFisc_Proc() As AggregateParameter
			Get
				If _DtDocFisc_Proc_W Is Nothing Then
					_DtDocFisc_Proc_W = TearOff.DtDocFisc_Proc
				End If
				Return _DtDocFisc_Proc_W
			End Get
		End Property

		Public ReadOnly Property DtEnvio_Proc() As AggregateParameter
			Get
				If _DtEnvio_Proc_W Is Nothing Then
					_DtEnvio_Proc_W = TearOff.DtEnvio_Proc
				End If
				Return _DtEnvio_Proc_W
			End Get
		End Property

		Public ReadOnly Property AgCedente_Proc() As AggregateParameter
			Get
				If _AgCedente_Proc_W Is Nothing Then
					_AgCedente_Proc_W = TearOff.AgCedente_Proc
				End If
				Return _AgCedente_Proc_W
			End Get
		End Property

		Public ReadOnly Property CodigoCedente_Proc() As AggregateParameter
			Get
				If _CodigoCedente_Proc_W Is Nothing Then
					_CodigoCedente_Proc_W = TearOff.CodigoCedente_Proc
				End If
				Return _CodigoCedente_Proc_W
			End Get
		End Property

		''' <summary>
		''' Each property reads and writes only its own field, so reading one column never registers
		''' or resets any other column.
		''' </summary>
		Public ReadOnly Property NossoNumero_Proc() As AggregateParameter
			Get
				If _NossoNumero_Proc_W Is Nothing Then
					_NossoNumero_Proc_W = TearOff.NossoNumero_Proc
				End If
				Return _NossoNumero_Proc_W
			End Get
		End Property

		Public ReadOnly Property ObraFisc_Proc() As AggregateParameter
			Get
				If _ObraFisc_Proc_W Is Nothing Then
					_ObraFisc_Proc_W = TearOff.ObraFisc_Proc
				End If
				Return _ObraFisc_Proc_W
			End Get
		End Property

		Public ReadOnly Property EndEntr_Proc() As AggregateParameter
			Get
				If _EndEntr_Proc_W Is Nothing Then
					_EndEntr_Proc_W = TearOff.EndEntr_Proc
				End If
				Return _EndEntr_Proc_W
			End Get
		End Property

		Public ReadOnly Property EndPag_Proc() As AggregateParameter
			Get
				If _EndPag_Proc_W Is Nothing Then
					_EndPag_Proc_W = TearOff.EndPag_Proc
				End If
				Return _EndPag_Proc_W
			End Get
		End Property

		Public ReadOnly Property NumReg_Proc() As AggregateParameter
			Get
				If _NumReg_Proc_W Is Nothing Then
					_NumReg_Proc_W = TearOff.NumReg_Proc
				End If
				Return _NumReg_Proc_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_Proc() As AggregateParameter
			Get
				If _HistLanc_Proc_W Is Nothing Then
					_HistLanc_Proc_W = TearOff.HistLanc_Proc
				End If
				Return _HistLanc_Proc_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Proc() As AggregateParameter
			Get
				If _CategMovFin_Proc_W Is Nothing Then
					_CategMovFin_Proc_W = TearOff.CategMovFin_Proc
				End If
				Return _CategMovFin_Proc_W
			End Get
		End Property

		Public ReadOnly Property HistLancPago_Proc() As AggregateParameter
			Get
				If _HistLancPago_Proc_W Is Nothing Then
					_HistLancPago_Proc_W = TearOff.HistLancPago_Proc
				End If
				Return _HistLancPago_Proc_W
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_Proc() As AggregateParameter
			Get
				If _ConvenioConta_Proc_W Is Nothing Then
					_ConvenioConta_Proc_W = TearOff.ConvenioConta_Proc
				End If
				Return _ConvenioConta_Proc_W
			End Get
		End Property

		Public ReadOnly Property DataAprovEmissao_proc() As AggregateParameter
			Get
				If _DataAprovEmissao_proc_W Is Nothing Then
					_DataAprovEmissao_proc_W = TearOff.DataAprovEmissao_proc
				End If
				Return _DataAprovEmissao_proc_W
			End Get
		End Property

		Public ReadOnly Property UsrAprovEmissao_proc() As AggregateParameter
			Get
				If _UsrAprovEmissao_proc_W Is Nothing Then
					_UsrAprovEmissao_proc_W = TearOff.UsrAprovEmissao_proc
				End If
				Return _UsrAprovEmissao_proc_W
			End Get
		End Property

		Public ReadOnly Property DataInicioCorrecao_Proc() As AggregateParameter
			Get
				If _DataInicioCorrecao_Proc_W Is Nothing Then
					_DataInicioCorrecao_Proc_W = TearOff.DataInicioCorrecao_Proc
				End If
				Return _DataInicioCorrecao_Proc_W
			End Get
		End Property

		Public ReadOnly Property IndiceReajuste_proc() As AggregateParameter
			Get
				If _IndiceReajuste_proc_W Is Nothing Then
					_IndiceReajuste_proc_W = TearOff.IndiceReajuste_proc
				End If
				Return _IndiceReajuste_proc_W
			End Get
		End Property

		Public ReadOnly Property EnviadoComoRiscoSacado_proc() As AggregateParameter
			Get
				If _EnviadoComoRiscoSacado_proc_W Is Nothing Then
					_EnviadoComoRiscoSacado_proc_W = TearOff.EnviadoComoRiscoSacado_proc
				End If
				Return _EnviadoComoRiscoSacado_proc_W
			End Get
		End Property

		Public ReadOnly Property CodPesNovoBeneficiario_proc() As AggregateParameter
			Get
				If _CodPesNovoBeneficiario_proc_W Is Nothing Then
					_CodPesNovoBeneficiario_proc_W = TearOff.CodPesNovoBeneficiario_proc
				End If
				Return _CodPesNovoBeneficiario_proc_W
			End Get
		End Property

		''' <summary>
		''' The last two columns follow the same rule: the first read registers, later reads reuse,
		''' and a reset starts the cycle again.
		''' </summary>
		Public ReadOnly Property PixCopiaCola_Proc() As AggregateParameter
			Get
				If _PixCopiaCola_Proc_W Is Nothing Then
					_PixCopiaCola_Proc_W = TearOff.PixCopiaCola_Proc
				End If
				Return _PixCopiaCola_Proc_W
			End Get
		End Property

		Public ReadOnly Property PixTxid_Proc() As AggregateParameter
			Get
				If _PixTxid_Proc_W Is Nothing Then
					_PixTxid_Proc_W = TearOff.PixTxid_Proc
				End If
				Return _PixTxid_Proc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, starting as Nothing to mean "not obtained since the last
		''' reset". A non-Nothing value is the parameter the tear-off returned and registered for
		''' that column.
		''' </summary>
		Private _Empresa_proc_W As AggregateParameter = Nothing
		Private _Obra_Proc_W As AggregateParameter = Nothing
		Private _Num_Proc_W As AggregateParameter = Nothing
		Private _NumParc_Proc_W As AggregateParameter = Nothing
		Private _DtVencParc_Proc_W As AggregateParameter = Nothing
		Private _DtPagParc_Proc_W As AggregateParameter = Nothing
		Private _ValorParc_Proc_W As AggregateParameter = Nothing
		Private _ProvParc_Proc_W As AggregateParameter = Nothing
		Private _VlDocFisc_Proc_W As AggregateParameter = Nothing
		Private _StatusParc_proc_W As AggregateParameter = Nothing
		Private _BanContParc_proc_W As AggregateParameter = Nothing
		Private _Conta_Proc_W As AggregateParameter = Nothing
		Private _TipopagParc_proc_W As AggregateParameter = Nothing
		Private _PrioParc_Proc_W As AggregateParameter = Nothing
		Private _UsrConfDt_Proc_W As AggregateParameter = Nothing
		Private _UsrConfVl_Proc_W As AggregateParameter = Nothing
		Private _UsrConfQdade_Proc_W As AggregateParameter = Nothing
		Private _UsrConfEmiss_Proc_W As AggregateParameter = Nothing
		Private _Conf_Proc_W As AggregateParameter = Nothing
		Private _ConfEmissao_Proc_W As AggregateParameter = Nothing
		Private _TipoChq_Proc_W As AggregateParameter = Nothing
		Private _ChqNome_Proc_W As AggregateParameter = Nothing
		Private _AcrescParc_Proc_W As AggregateParameter = Nothing
		Private _DescParc_Proc_W As AggregateParameter = Nothing
		Private _DocEntreg_Proc_W As AggregateParameter = Nothing
		Private _DataConfDt_Proc_W As AggregateParameter = Nothing
		Private _DataConfVl_Proc_W As AggregateParameter = Nothing
		Private _DataConfQdade_Proc_W As AggregateParameter = Nothing
		Private _CodigoBarra_Proc_W As AggregateParameter = Nothing
		Private _StatusBoleto_Proc_W As AggregateParameter = Nothing
		Private _Grupo_Proc_W As AggregateParameter = Nothing
		Private _DocFiscal_Proc_W As AggregateParameter = Nothing
		Private _ObsPag_Proc_W As AggregateParameter = Nothing
		Private _ObsEntreg_Proc_W As AggregateParameter = Nothing
		Private _DtDocFisc_Proc_W As AggregateParameter = Nothing
		Private _DtEnvio_Proc_W As AggregateParameter = Nothing
		Private _AgCedente_Proc_W As AggregateParameter = Nothing
		Private _CodigoCedente_Proc_W As AggregateParameter = Nothing
		Private _NossoNumero_Proc_W As AggregateParameter = Nothing
		Private _ObraFisc_Proc_W As AggregateParameter = Nothing
		Private _EndEntr_Proc_W As AggregateParameter = Nothing
		Private _EndPag_Proc_W As AggregateParameter = Nothing
		Private _NumReg_Proc_W As AggregateParameter = Nothing
		Private _HistLanc_Proc_W As AggregateParameter = Nothing
		Private _CategMovFin_Proc_W As AggregateParameter = Nothing
		Private _HistLancPago_Proc_W As AggregateParameter = Nothing
		Private _ConvenioConta_Proc_W As AggregateParameter = Nothing
		Private _DataAprovEmissao_proc_W As AggregateParameter = Nothing
		Private _UsrAprovEmissao_proc_W As AggregateParameter = Nothing
		Private _DataInicioCorrecao_Proc_W As AggregateParameter = Nothing
		Private _IndiceReajuste_proc_W As AggregateParameter = Nothing
		Private _EnviadoComoRiscoSacado_proc_W As AggregateParameter = Nothing
		Private _CodPesNovoBeneficiario_proc_W As AggregateParameter = Nothing
		Private _PixCopiaCola_Proc_W As AggregateParameter = Nothing
		Private _PixTxid_Proc_W As AggregateParameter = Nothing

		''' <summary>
		''' Returns the clause to its unregistered state. Every cached field is cleared, then the
		''' entity's query is told to flush its aggregate parameters. After this call, the next read
		''' of any column goes back through the tear-off and registers a new parameter. The tear-off
		''' itself and the entity reference are left as they are, so the clause stays usable.
		''' </summary>
		Public Sub AggregateClauseReset()

			' These assignments only affect this clause's cache; none of them touches the query.
			' The list must name every _W field declared above, or that column would hand out a
			' stale parameter after the reset.
			_Empresa_proc_W = Nothing
			_Obra_Proc_W = Nothing
			_Num_Proc_W = Nothing
			_NumParc_Proc_W = Nothing
			_DtVencParc_Proc_W = Nothing
			_DtPagParc_Proc_W = Nothing
			_ValorParc_Proc_W = Nothing
			_ProvParc_Proc_W = Nothing
			_VlDocFisc_Proc_W = Nothing
			_StatusParc_proc_W = Nothing
			_BanContParc_proc_W = Nothing
			_Conta_Proc_W = Nothing
			_TipopagParc_proc_W = Nothing
			_PrioParc_Proc_W = Nothing
			_UsrConfDt_Proc_W = Nothing
			_UsrConfVl_Proc_W = Nothing
			_UsrConfQdade_Proc_W = Nothing
			_UsrConfEmiss_Proc_W = Nothing
			_Conf_Proc_W = Nothing
			_ConfEmissao_Proc_W = Nothing
			_TipoChq_Proc_W = Nothing
			_ChqNome_Proc_W = Nothing
			_AcrescParc_Proc_W = Nothing
			_DescParc_Proc_W = Nothing
			_DocEntreg_Proc_W = Nothing
			_DataConfDt_Proc_W = Nothing
			_DataConfVl_Proc_W = Nothing
			_DataConfQdade_Proc_W = Nothing
			_CodigoBarra_Proc_W = Nothing
			_StatusBoleto_Proc_W = Nothing
			_Grupo_Proc_W = Nothing
			_DocFiscal_Proc_W = Nothing
			_ObsPag_Proc_W = Nothing
			_ObsEntreg_Proc_W = Nothing
			_DtDocFisc_Proc_W = Nothing
			_DtEnvio_Proc_W = Nothing
			_AgCedente_Proc_W = Nothing
			_CodigoCedente_Proc_W = Nothing
			_NossoNumero_Proc_W = Nothing
			_ObraFisc_Proc_W = Nothing
			_EndEntr_Proc_W = Nothing
			_EndPag_Proc_W = Nothing
			_NumReg_Proc_W = Nothing
			_HistLanc_Proc_W = Nothing
			_CategMovFin_Proc_W = Nothing
			_HistLancPago_Proc_W = Nothing
			_ConvenioConta_Proc_W = Nothing
			_DataAprovEmissao_proc_W = Nothing
			_UsrAprovEmissao_proc_W = Nothing
			_DataInicioCorrecao_Proc_W = Nothing
			_IndiceReajuste_proc_W = Nothing
			_EnviadoComoRiscoSacado_proc_W = Nothing
			_CodPesNovoBeneficiario_proc_W = Nothing
			_PixCopiaCola_Proc_W = Nothing
			_PixTxid_Proc_W = Nothing
			' This is the one step that reaches the query. Without it, the parameters added
			' earlier through AddAggregateParameter would stay in place while the cleared fields
			' cause the next reads to add new ones.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Set only by the constructor. It is read by the tear-off's getters to register parameters
		''' and by AggregateClauseReset to flush them, so all parameters of a clause go to this one
		''' entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Filled lazily by the TearOff property and never cleared, not even by
		''' AggregateClauseReset.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

	End Class

#End Region


End Class
