' Builds aggregate parameters for the query of a _ContasReceber entity, one per column, pairing
' each column-name string with the matching Parameters entry. Each TearOffAggregateParameter
' property creates a new AggregateParameter, registers it on the entity's query through
' AddAggregateParameter, and returns it, so every read of a TearOff property adds one more
' parameter. The cached AggregateClause properties each call the TearOff property once and keep
' the result in a _W field, so repeated reads hand back the same object without registering it
' again. AggregateClauseReset sets the cached _W fields to Nothing and then flushes the query's
' aggregate parameters, so the next read of a cached property creates and registers a fresh one.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceber
	Inherits SqlClientEntity

Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class TearOffAggregateParameter

	''' <summary>
	''' Keeps the owning clause because every property reaches the entity's query only through
	''' Me._clause._entity. If Nothing were passed here, construction would still succeed, but the
	''' first property read would throw a NullReferenceException.
	''' </summary>
	Public Sub New(ByVal clause As AggregateClause)
		Me._clause = clause
	End Sub

	''' <summary>
	''' Each property follows the same three steps: build, register, return. Nothing is cached at
	''' this level, so reading NumParc_Prc twice registers two parameters. The cached properties of
	''' AggregateClause exist to stop that happening. The getter has a side effect, so even
	''' evaluating it in a debugger watch adds a parameter to the query.
	''' </summary>
	Public ReadOnly Property NumParc_Prc() As AggregateParameter
		Get
			' The string literal and the Parameters member must name the same column. When copying
			' this block for a new column, change both, or the aggregate will carry one column's
			' name with another column's parameter.
			Dim where As AggregateParameter = New AggregateParameter("NumParc_Prc", Parameters.NumParc_Prc)
			' Registration happens before the object is handed back, so the caller receives a
			' parameter that is already part of the query rather than one it must add itself.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_Prc() As AggregateParameter
		Get
			' Same build-register-return sequence as NumParc_Prc. The literal "Tipo_Prc" matches
			' the Parameters.Tipo_Prc member passed beside it.
			Dim where As AggregateParameter = New AggregateParameter("Tipo_Prc", Parameters.Tipo_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumParcGer_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumParcGer_Prc", Parameters.NumParcGer_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_prc() As AggregateParameter
		Get
			' This name ends in lower-case "prc", unlike most of its neighbours. VB identifiers
			' ignore case, but the string literal is passed exactly as written, so keep its
			' spelling equal to the member name.
			Dim where As AggregateParameter = New AggregateParameter("Empresa_prc", Parameters.Empresa_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Obra_Prc", Parameters.Obra_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumVend_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumVend_prc", Parameters.NumVend_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Data_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Data_Prc", Parameters.Data_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Valor_Prc() As AggregateParameter
		Get
			' A second read of this property registers a second Valor_Prc parameter. A caller that
			' wants one aggregate on the column should go through the cached AggregateClause
			' property instead.
			Dim where As AggregateParameter = New AggregateParameter("Valor_Prc", Parameters.Valor_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Status_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Status_Prc", Parameters.Status_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property EmBanco_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("EmBanco_Prc", Parameters.EmBanco_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Origem_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Origem_Prc", Parameters.Origem_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Cliente_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Cliente_Prc", Parameters.Cliente_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataPror_Prc() As AggregateParameter
		Get
			' The literal and the Parameters member both name DataPror_Prc. A mismatch here would
			' not be caught by the compiler, because the first argument is just a string.
			Dim where As AggregateParameter = New AggregateParameter("DataPror_Prc", Parameters.DataPror_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property JurosParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("JurosParc_Prc", Parameters.JurosParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ComoParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ComoParc_Prc", Parameters.ComoParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IdxReaj_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("IdxReaj_Prc", Parameters.IdxReaj_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property AmortParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("AmortParc_Prc", Parameters.AmortParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property BegEndParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("BegEndParc_Prc", Parameters.BegEndParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtIdxParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DtIdxParc_Prc", Parameters.DtIdxParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtJurParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DtJurParc_Prc", Parameters.DtJurParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Cap_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Cap_Prc", Parameters.Cap_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TotParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("TotParc_Prc", Parameters.TotParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DtParc_Prc", Parameters.DtParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorResiduo_Prc() As AggregateParameter
		Get
			' Same pattern. ValorResiduo_Prc is registered on the query of the entity held by the
			' clause given to the constructor.
			Dim where As AggregateParameter = New AggregateParameter("ValorResiduo_Prc", Parameters.ValorResiduo_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property GrupoIdx_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("GrupoIdx_Prc", Parameters.GrupoIdx_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property GrupoParc_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("GrupoParc_Prc", Parameters.GrupoParc_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property StatusCbr_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("StatusCbr_Prc", Parameters.StatusCbr_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapCorrecaoAtr_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_Prc", Parameters.CapCorrecaoAtr_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapJuros_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapJuros_Prc", Parameters.CapJuros_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapCorrecao_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_Prc", Parameters.CapCorrecao_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapMulta_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapMulta_Prc", Parameters.CapMulta_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapJurosAtr_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_Prc", Parameters.CapJurosAtr_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapAcrescimo_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_Prc", Parameters.CapAcrescimo_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapDesconto_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapDesconto_Prc", Parameters.CapDesconto_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Anexos_Prc() As AggregateParameter
		Get
			' Anexos_Prc follows the identical sequence, so the rules above hold: one registration
			' per read, with the name and the parameter kept in step.
			Dim where As AggregateParameter = New AggregateParameter("Anexos_Prc", Parameters.Anexos_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapDescontoAntec_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_Prc", Parameters.CapDescontoAntec_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapTaxaBol_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_prc", Parameters.CapTaxaBol_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValorTaxaBol_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValorTaxaBol_prc", Parameters.ValorTaxaBol_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumCtp_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumCtp_prc", Parameters.NumCtp_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property OrigemCusta_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("OrigemCusta_prc", Parameters.OrigemCusta_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CobrarMulta_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CobrarMulta_prc", Parameters.CobrarMulta_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CobrarJurosAtr_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CobrarJurosAtr_prc", Parameters.CobrarJurosAtr_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CobrarTxAdm_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CobrarTxAdm_prc", Parameters.CobrarTxAdm_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CobrarImposto_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CobrarImposto_prc", Parameters.CobrarImposto_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CobrarCorrecao_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CobrarCPMF_prc() As AggregateParameter
		Get
			' The literal "CobrarCPMF_prc" keeps the mixed case of the member name. Any rename
			' must change the property, the literal and the Parameters reference together.
			Dim where As AggregateParameter = New AggregateParameter("CobrarCPMF_prc", Parameters.CobrarCPMF_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property RepassarLocador_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("RepassarLocador_prc", Parameters.RepassarLocador_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValDescontoCusta_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapDescontoCusta_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValDescontoImposto_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TotParcGrupo_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("TotParcGrupo_prc", Parameters.TotParcGrupo_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataCad_Prc", Parameters.DataCad_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DtJurosComJuros_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DtJurosComJuros_Prc", Parameters.DtJurosComJuros_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obs_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("Obs_Prc", Parameters.Obs_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataIniPeriodoAluguel_prc() As AggregateParameter
		Get
			' This column also has a cached wrapper in AggregateClause, DataIniPeriodoAluguel_prc.
			' That wrapper calls this getter only while its _W field is Nothing.
			Dim where As AggregateParameter = New AggregateParameter("DataIniPeriodoAluguel_prc", Parameters.DataIniPeriodoAluguel_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CapRepasse_Prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("CapRepasse_Prc", Parameters.CapRepasse_Prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumeroBanco_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_prc", Parameters.NumeroBanco_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ContaBanco_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("ContaBanco_prc", Parameters.ContaBanco_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumPcb_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("NumPcb_prc", Parameters.NumPcb_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataSegJuros_prc() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter("DataSegJuros_prc", Parameters.DataSegJuros_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property PorcSegJuros_prc() As AggregateParameter
		Get
			' This is the final TearOff property here. Adding a column to the pattern takes four
			' matching pieces: a property here, a cached property and _W field in AggregateClause,
			' and a line in AggregateClauseReset.
			Dim where As AggregateParameter = New AggregateParameter("PorcSegJuros_prc", Parameters.PorcSegJuros_prc)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Assigned only in the constructor and never reassigned in this code. It is the single link
	''' from the tear-off to the entity whose query collects the parameters.
	''' </summary>
	Private _clause As AggregateClause

	End Class
#End Region	

	''' <summary>
	''' Creates the parameter lazily and then reuses it. The first read calls TearOff, which
	''' registers a new parameter, and stores the result. For example, reading this property three
	''' times gives one AddAggregateParameter call and the same object three times. After
	''' AggregateClauseReset, the next read registers a fresh parameter.
	''' </summary>
	Public ReadOnly Property DataIniPeriodoAluguel_prc() As AggregateParameter
		Get
			' This Nothing check is what prevents duplicate registration. Without it, each read
			' would go through TearOff and add another parameter to the query.
			If _DataIniPeriodoAluguel_prc_W Is Nothing Then
				_DataIniPeriodoAluguel_prc_W = TearOff.DataIniPeriodoAluguel_prc
			End If
			Return _DataIniPeriodoAluguel_prc_W
		End Get
	End Property

	Public ReadOnly Property CapRepasse_Prc() As AggregateParameter
		Get
			' Same lazy cache as DataIniPeriodoAluguel_prc. The _CapRepasse_Prc_W field stays set
			' until AggregateClauseReset clears it.
			If _CapRepasse_Prc_W Is Nothing Then
				_CapRepasse_Prc_W = TearOff.CapRepasse_Prc
			End If
			Return _CapRepasse_Prc_W
		End Get
	End Property

	Public ReadOnly Property NumeroBanco_prc() As AggregateParameter
		Get
			' The first read registers NumeroBanco_prc. Later reads only return
			' _NumeroBanco_prc_W.
			If _NumeroBanco_prc_W Is Nothing Then
				_NumeroBanco_prc_W = TearOff.NumeroBanco_prc
			End If
			Return _NumeroBanco_prc_W
		End Get
	End Property

	Public ReadOnly Property ContaBanco_prc() As AggregateParameter
		Get
			If _ContaBanco_prc_W Is Nothing Then
				_ContaBanco_prc_W = TearOff.ContaBanco_prc
			End If
			Return _ContaBanco_prc_W
		End Get
	End Property

	Public ReadOnly Property NumPcb_prc() As AggregateParameter
		Get
			' The cache is per clause instance, so two AggregateClause objects would each register
			' their own NumPcb_prc parameter.
			If _NumPcb_prc_W Is Nothing Then
				_NumPcb_prc_W = TearOff.NumPcb_prc
			End If
			Return _NumPcb_prc_W
		End Get
	End Property

	Public ReadOnly Property DataSegJuros_prc() As AggregateParameter
		Get
			' The result is cached in _DataSegJuros_prc_W. AggregateClauseReset must set that
			' field to Nothing, or a later read would return a parameter the flush has already
			' removed from the query.
			If _DataSegJuros_prc_W Is Nothing Then
				_DataSegJuros_prc_W = TearOff.DataSegJuros_prc
			End If
			Return _DataSegJuros_prc_W
		End Get
	End Property

	Public ReadOnly Property PorcSegJuros_prc() As AggregateParameter
		Get
			' This is the last cached property in the first indented block. Its field is cleared
			' alongside the others in AggregateClauseReset.
			If _PorcSegJuros_prc_W Is Nothing Then
				_PorcSegJuros_prc_W = TearOff.PorcSegJuros_prc
			End If
			Return _PorcSegJuros_prc_W
		End Get
	End Property

       ''' <summary>
       ''' Same lazy pattern, relying on a TearOff member named CarenciaAtraso_prc. The result is
       ''' cached in _CarenciaAtraso_prc_W, which the reset also clears.
       ''' </summary>
       Public ReadOnly Property CarenciaAtraso_prc() As AggregateParameter
           Get
               If _CarenciaAtraso_prc_W Is Nothing Then
                   _CarenciaAtraso_prc_W = TearOff.CarenciaAtraso_prc
               End If
               Return _CarenciaAtraso_prc_W
           End Get
       End Property
       ''' <summary>
       ''' Registers the CarenciaAtrasoCorrecao_prc parameter once, on the first read, and reuses it
       ''' until reset.
       ''' </summary>
       Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As AggregateParameter
           Get
               If _CarenciaAtrasoCorrecao_prc_W Is Nothing Then
                   _CarenciaAtrasoCorrecao_prc_W = TearOff.CarenciaAtrasoCorrecao_prc
               End If
               Return _CarenciaAtrasoCorrecao_prc_W
           End Get
       End Property
       ''' <summary>
       ''' Same caching rule. Only the first read after construction or reset reaches
       ''' TearOff.CobrarJurosProRata_prc.
       ''' </summary>
       Public ReadOnly Property CobrarJurosProRata_prc() As AggregateParameter
           Get
               If _CobrarJurosProRata_prc_W Is Nothing Then
                   _CobrarJurosProRata_prc_W = TearOff.CobrarJurosProRata_prc
               End If
               Return _CobrarJurosProRata_prc_W
           End Get
       End Property
       ''' <summary>
       ''' Cached in _TipoSeguro_prc_W. A fresh parameter is created only after that field has been
       ''' set to Nothing.
       ''' </summary>
       Public ReadOnly Property TipoSeguro_prc() As AggregateParameter
           Get
               If _TipoSeguro_prc_W Is Nothing Then
                   _TipoSeguro_prc_W = TearOff.TipoSeguro_prc
               End If
               Return _TipoSeguro_prc_W
           End Get
       End Property
       ''' <summary>
       ''' Same rule applies. After the first read, calls return the stored object without touching
       ''' the query.
       ''' </summary>
       Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As AggregateParameter
           Get
               If _CobrarJurosProRataPrimeiroMes_prc_W Is Nothing Then
                   _CobrarJurosProRataPrimeiroMes_prc_W = TearOff.CobrarJurosProRataPrimeiroMes_prc
               End If
               Return _CobrarJurosProRataPrimeiroMes_prc_W
           End Get
       End Property
       ''' <summary>
       ''' Registers CapDescontoCondicional_prc once per reset cycle and caches it.
       ''' </summary>
       Public ReadOnly Property CapDescontoCondicional_prc() As AggregateParameter
           Get
               If _CapDescontoCondicional_prc_W Is Nothing Then
                   _CapDescontoCondicional_prc_W = TearOff.CapDescontoCondicional_prc
               End If
               Return _CapDescontoCondicional_prc_W
           End Get
       End Property
       ''' <summary>
       ''' This is the final cached property. Its field, _NumMdrPreferencial_prc_W, is the last one
       ''' cleared in AggregateClauseReset.
       ''' </summary>
       Public ReadOnly Property NumMdrPreferencial_prc() As AggregateParameter
           Get
               If _NumMdrPreferencial_prc_W Is Nothing Then
                   _NumMdrPreferencial_prc_W = TearOff.NumMdrPreferencial_prc
               End If
               Return _NumMdrPreferencial_prc_W
           End Get
       End Property

       ''' <summary>
       ''' Clears the cached parameters and empties the query's aggregate list. Both steps are
       ''' needed. Clearing the fields alone would leave the old parameters registered, so the next
       ''' reads would add duplicates. Flushing alone would leave the fields set, so later reads
       ''' would return objects no longer in the query and never re-register them.
       ''' </summary>
       Public Sub AggregateClauseReset()

	' This list must contain every _W field used by a cached property. A field left out keeps its
	' stale object after the flush, and that column's aggregate would silently disappear from
	' later queries.
	_NumParc_Prc_W = Nothing
	_Tipo_Prc_W = Nothing
	_NumParcGer_Prc_W = Nothing
	_Empresa_prc_W = Nothing
	_Obra_Prc_W = Nothing
	_NumVend_prc_W = Nothing
	_Data_Prc_W = Nothing
	_Valor_Prc_W = Nothing
	_Status_Prc_W = Nothing
	_EmBanco_Prc_W = Nothing
	_Origem_Prc_W = Nothing
	_Cliente_Prc_W = Nothing
	_DataPror_Prc_W = Nothing
	_JurosParc_Prc_W = Nothing
	_ComoParc_Prc_W = Nothing
	_IdxReaj_Prc_W = Nothing
	_AmortParc_Prc_W = Nothing
	_BegEndParc_Prc_W = Nothing
	_DtIdxParc_Prc_W = Nothing
	_DtJurParc_Prc_W = Nothing
	_Cap_Prc_W = Nothing
	_TotParc_Prc_W = Nothing
	_DtParc_Prc_W = Nothing
	_ValorResiduo_Prc_W = Nothing
	_GrupoIdx_Prc_W = Nothing
	_GrupoParc_Prc_W = Nothing
	_StatusCbr_Prc_W = Nothing
	_CapCorrecaoAtr_Prc_W = Nothing
	_CapJuros_Prc_W = Nothing
	_CapCorrecao_Prc_W = Nothing
	_CapMulta_Prc_W = Nothing
	_CapJurosAtr_Prc_W = Nothing
	_CapAcrescimo_Prc_W = Nothing
	_CapDesconto_Prc_W = Nothing
	_Anexos_Prc_W = Nothing
	_CapDescontoAntec_Prc_W = Nothing
	_CapTaxaBol_prc_W = Nothing
	_ValorTaxaBol_prc_W = Nothing
	_NumCtp_prc_W = Nothing
	_OrigemCusta_prc_W = Nothing
	_CobrarMulta_prc_W = Nothing
	_CobrarJurosAtr_prc_W = Nothing
	_CobrarTxAdm_prc_W = Nothing
	_CobrarImposto_prc_W = Nothing
	_CobrarCorrecao_prc_W = Nothing
	_CobrarCPMF_prc_W = Nothing
	_RepassarLocador_prc_W = Nothing
	_ValDescontoCusta_prc_W = Nothing
	_CapDescontoCusta_prc_W = Nothing
	_ValDescontoImposto_prc_W = Nothing
	_TotParcGrupo_prc_W = Nothing
	_DataCad_Prc_W = Nothing
	_DtJurosComJuros_Prc_W = Nothing
	_Obs_Prc_W = Nothing
	_DataIniPeriodoAluguel_prc_W = Nothing
	_CapRepasse_Prc_W = Nothing
	_NumeroBanco_prc_W = Nothing
	_ContaBanco_prc_W = Nothing
	_NumPcb_prc_W = Nothing
	_DataSegJuros_prc_W = Nothing
	_PorcSegJuros_prc_W = Nothing
	_CarenciaAtraso_prc_W = Nothing
	_CarenciaAtrasoCorrecao_prc_W = Nothing
	_CobrarJurosProRata_prc_W = Nothing
	_TipoSeguro_prc_W = Nothing
	_CobrarJurosProRataPrimeiroMes_prc_W = Nothing
	_CapDescontoCondicional_prc_W = Nothing
	_NumMdrPreferencial_prc_W = Nothing
		' Runs after all the fields are Nothing. From this point, the first read of any cached
		' property registers a new parameter on a query whose aggregate list has been flushed.
		Me._entity.Query.FlushAggregateParameters()

	End Sub

End Class

End Class
