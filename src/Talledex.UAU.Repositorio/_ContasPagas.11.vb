' Extends the nested AggregateClause tear-off and the JoinClause of _ContasPagas, the two helpers
' callers use to build aggregate columns and join conditions for the entity's query. Each
' aggregate property creates a new AggregateParameter from the matching ColumnNames and Parameters
' entries and registers it on the owning entity's Query on every read. JoinClause wraps one
' JoinParameter and reaches per-column conditions through a lazily created TearOffJoinParameter.
' It caches each condition in a private field until ClearJoinConditions empties both the
' JoinParameter's condition collection and those fields. AddJoinCondition builds a column key,
' optionally qualified by another clause's alias, and reuses an existing condition stored under
' the same key.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasPagas
	Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Every read of this getter builds a fresh AggregateParameter and registers it, with
			''' no cache, so reading the property twice adds two aggregate entries to the query.
			''' Callers should read it once and keep the returned object if they need to adjust it.
			''' </summary>
			Public ReadOnly Property EndEntr_Pag() As AggregateParameter
				Get
					' Column name and parameter are looked up under the same member name, so the
					' aggregate always targets the column that the parameter describes.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EndEntr_Pag, Parameters.EndEntr_Pag)
					' Registration goes through the clause back to its entity's Query, which is
					' how a tear-off with no query of its own still changes the entity's pending
					' query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The object returned is the same instance just handed to
					' AddAggregateParameter, not a separate copy created here.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same create-register-return pattern as EndEntr_Pag, with a new parameter added on
			''' every read.
			''' </summary>
			Public ReadOnly Property Endpag_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Endpag_Pag, Parameters.Endpag_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMed_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMed_Pag, Parameters.CodMed_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_Pag, Parameters.Contrato_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpPaga_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpPaga_Pag, Parameters.EmpPaga_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpFatura_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpFatura_Pag, Parameters.EmpFatura_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter in this tear-off, this has a side effect on the query despite
			''' being a read-only property. A debugger watch or a repeated read in a loop therefore
			''' adds entries.
			''' </summary>
			Public ReadOnly Property OrdemCompra_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrdemCompra_Pag, Parameters.OrdemCompra_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategProc_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategProc_Pag, Parameters.CategProc_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_Pag, Parameters.HistLanc_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_Pag, Parameters.CategMovFin_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The member name is used exactly as spelled in ColumnNames and Parameters, with the
			''' lower-case suffix kept.
			''' </summary>
			Public ReadOnly Property Anexos_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_pag, Parameters.Anexos_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEnt_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnt_Pag, Parameters.NumEnt_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern: one new AggregateParameter per read, registered before
			''' it is returned.
			''' </summary>
			Public ReadOnly Property DataVencParc_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVencParc_Pag, Parameters.DataVencParc_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancPago_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLancPago_Pag, Parameters.HistLancPago_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AutenticaPgtoElet_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AutenticaPgtoElet_Pag, Parameters.AutenticaPgtoElet_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPagParc_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPagParc_pag, Parameters.TipoPagParc_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusBoleto_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusBoleto_pag, Parameters.StatusBoleto_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoBarra_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoBarra_pag, Parameters.CodigoBarra_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NossoNumero_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NossoNumero_pag, Parameters.NossoNumero_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as the other aggregate getters. Nothing here checks whether this column
			''' was already added by an earlier read.
			''' </summary>
			Public ReadOnly Property DataPag_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPag_pag, Parameters.DataPag_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConvenioConta_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConvenioConta_pag, Parameters.ConvenioConta_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprovEmissao_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprovEmissao_pag, Parameters.DataAprovEmissao_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprovEmissao_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprovEmissao_pag, Parameters.UsrAprovEmissao_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicioCorrecao_Pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioCorrecao_Pag, Parameters.DataInicioCorrecao_Pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like the others, the parameter's construction depends only on the static ColumnNames
			''' and Parameters entries, not on any state of the clause.
			''' </summary>
			Public ReadOnly Property IndiceReajuste_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndiceReajuste_pag, Parameters.IndiceReajuste_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviadoComoRiscoSacado_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnviadoComoRiscoSacado_pag, Parameters.EnviadoComoRiscoSacado_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesNovoBeneficiario_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesNovoBeneficiario_pag, Parameters.CodPesNovoBeneficiario_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PixCopiaCola_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PixCopiaCola_pag, Parameters.PixCopiaCola_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last aggregate getter of this tear-off. It keeps the same rule that each read
			''' appends a new parameter to the entity's query.
			''' </summary>
			Public ReadOnly Property PixTxid_pag() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PixTxid_pag, Parameters.PixTxid_pag)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class
		#End Region

    End Class
#End Region	

#Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause

		''' <summary>
		''' Starts every per-column cache empty and stores the JoinParameter that all other members
		''' forward to. _tearOff is not set here; the TearOff property creates it on first read.
		''' </summary>
		Sub New(ByVal JParameter As JoinParameter)
			_NumProc_Pag_J = Nothing
			_Empresa_pag_J = Nothing
			_NumParc_Pag_J = Nothing
			_ObraProc_Pag_J = Nothing
			_BancoProc_Pag_J = Nothing
			_NumChq_Pag_J = Nothing
			_Cap_Pag_J = Nothing
			_CodForn_Pag_J = Nothing
			_Conta_Pag_J = Nothing
			_User_Pag_J = Nothing
			_DataProc_Pag_J = Nothing
			_TipoProc_Pag_J = Nothing
			_DataEmissao_Pag_J = Nothing
			_ValorProc_Pag_J = Nothing
			_ProvisaoProc_Pag_J = Nothing
			_DocFiscal_Pag_J = Nothing
			_Status_Pag_J = Nothing
			_PrioProc_Pag_J = Nothing
			_UsrConfDt_Pag_J = Nothing
			_UsrConfVl_Pag_J = Nothing
			_UsrConfQdade_Pag_J = Nothing
			_ConfProc_Pag_J = Nothing
			_TipoChq_Pag_J = Nothing
			_ChqNome_Pag_J = Nothing
			_AcrescParc_Pag_J = Nothing
			_DescParc_Pag_J = Nothing
			_IntExt_Pag_J = Nothing
			_ObrFiscal_Pag_J = Nothing
			_DataConfDt_Pag_J = Nothing
			_DataConfVl_Pag_J = Nothing
			_DataConfQdade_Pag_J = Nothing
			_ObsPag_Pag_J = Nothing
			_ObsEntreg_Pag_J = Nothing
			_DtDocFisc_Pag_J = Nothing
			_NumFiscal_Pag_J = Nothing
			_NumCot_Pag_J = Nothing
			_EndEntr_Pag_J = Nothing
			_Endpag_Pag_J = Nothing
			_CodMed_Pag_J = Nothing
			_Contrato_Pag_J = Nothing
			_EmpPaga_Pag_J = Nothing
			_EmpFatura_Pag_J = Nothing
			_OrdemCompra_Pag_J = Nothing
			_CategProc_Pag_J = Nothing
			_HistLanc_Pag_J = Nothing
			_CategMovFin_Pag_J = Nothing
			_Anexos_pag_J = Nothing
			_NumEnt_Pag_J = Nothing
			_DataVencParc_Pag_J = Nothing
			_HistLancPago_Pag_J = Nothing
			_AutenticaPgtoElet_Pag_J = Nothing
			_TipoPagParc_pag_J = Nothing
			_StatusBoleto_pag_J = Nothing
			_CodigoBarra_pag_J = Nothing
			_NossoNumero_pag_J = Nothing
			_DataPag_pag_J = Nothing
			_ConvenioConta_pag_J = Nothing
			_DataAprovEmissao_pag_J = Nothing
			_UsrAprovEmissao_pag_J = Nothing
			_DataInicioCorrecao_Pag_J = Nothing
			_IndiceReajuste_pag_J = Nothing
			_EnviadoComoRiscoSacado_pag_J = Nothing
			_CodPesNovoBeneficiario_pag_J = Nothing
			_PixCopiaCola_pag_J = Nothing
			_PixTxid_pag_J = Nothing
			' Every other member dereferences this field. If JParameter is Nothing, the later
			' calls that use it throw a NullReferenceException rather than failing here.
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built on first read from the same JoinParameter and then reused, so every cached column
		''' property draws from one tear-off per clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards the name unchanged to the JoinParameter, which records it as a result column
		''' taken from the joined table. No validation of the name happens here.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable( ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns from the joined table. Join conditions and the cached
		''' column properties are left as they are.
		''' </summary>
		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' The collection and the cache fields must be reset together. A column property returns
		''' its cached field without checking the collection, so clearing only the collection would
		''' leave properties handing back conditions that are no longer part of the join. _tearOff
		''' is kept, so later reads ask the same tear-off again.
		''' </summary>
		Protected Sub ClearJoinConditions()

			' Runs first so the JoinParameter holds no conditions before the cached references to
			' them are dropped.
			_joinparameter.JoinConditions.Clear()
			_NumProc_Pag_J = Nothing
			_Empresa_pag_J = Nothing
			_NumParc_Pag_J = Nothing
			_ObraProc_Pag_J = Nothing
			_BancoProc_Pag_J = Nothing
			_NumChq_Pag_J = Nothing
			_Cap_Pag_J = Nothing
			_CodForn_Pag_J = Nothing
			_Conta_Pag_J = Nothing
			_User_Pag_J = Nothing
			_DataProc_Pag_J = Nothing
			_TipoProc_Pag_J = Nothing
			_DataEmissao_Pag_J = Nothing
			_ValorProc_Pag_J = Nothing
			_ProvisaoProc_Pag_J = Nothing
			_DocFiscal_Pag_J = Nothing
			_Status_Pag_J = Nothing
			_PrioProc_Pag_J = Nothing
			_UsrConfDt_Pag_J = Nothing
			_UsrConfVl_Pag_J = Nothing
			_UsrConfQdade_Pag_J = Nothing
			_ConfProc_Pag_J = Nothing
			_TipoChq_Pag_J = Nothing
			_ChqNome_Pag_J = Nothing
			_AcrescParc_Pag_J = Nothing
			_DescParc_Pag_J = Nothing
			_IntExt_Pag_J = Nothing
			_ObrFiscal_Pag_J = Nothing
			_DataConfDt_Pag_J = Nothing
			_DataConfVl_Pag_J = Nothing
			_DataConfQdade_Pag_J = Nothing
			_ObsPag_Pag_J = Nothing
			_ObsEntreg_Pag_J = Nothing
			_DtDocFisc_Pag_J = Nothing
			_NumFiscal_Pag_J = Nothing
			_NumCot_Pag_J = Nothing
			_EndEntr_Pag_J = Nothing
			_Endpag_Pag_J = Nothing
			_CodMed_Pag_J = Nothing
			_Contrato_Pag_J = Nothing
			_EmpPaga_Pag_J = Nothing
			_EmpFatura_Pag_J = Nothing
			_OrdemCompra_Pag_J = Nothing
			_CategProc_Pag_J = Nothing
			_HistLanc_Pag_J = Nothing
			_CategMovFin_Pag_J = Nothing
			_Anexos_pag_J = Nothing
			_NumEnt_Pag_J = Nothing
			_DataVencParc_Pag_J = Nothing
			_HistLancPago_Pag_J = Nothing
			_AutenticaPgtoElet_Pag_J = Nothing
			_TipoPagParc_pag_J = Nothing
			_StatusBoleto_pag_J = Nothing
			_CodigoBarra_pag_J = Nothing
			_NossoNumero_pag_J = Nothing
			_DataPag_pag_J = Nothing
			_ConvenioConta_pag_J = Nothing
			_DataAprovEmissao_pag_J = Nothing
			_UsrAprovEmissao_pag_J = Nothing
			_DataInicioCorrecao_Pag_J = Nothing
			_IndiceReajuste_pag_J = Nothing
			_EnviadoComoRiscoSacado_pag_J = Nothing
			_CodPesNovoBeneficiario_pag_J = Nothing
			_PixCopiaCola_pag_J = Nothing
			_PixTxid_pag_J = Nothing
		End Sub
		
		''' <summary>
		''' Returns the condition keyed by the column text and creates it only when that key is
		''' absent. When the key already exists, the ColumnParameter and Operand passed in are
		''' ignored and the earlier condition is returned unchanged.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' Result of either the lookup or the new construction below. Both branches set it
			' before the Return.
			Dim CreatedJoinCondition As JoinCondition
			Dim FromColumnText As String

			' Without a source clause, the key is the bare column name. For example, a parameter
			' named "@Empresa_pag" gives "Empresa_pag".
			If FromJoinClause Is Nothing Then
				' Replace removes every "@" in the name, not only a leading one. A Nothing
				' ColumnParameter raises a NullReferenceException here or in the other branch.
				FromColumnText = ColumnParameter.Name.Replace("@", "")
			Else
				' Qualifies the column with the other clause's alias in brackets. With alias "P"
				' and parameter "@Empresa_pag", the key becomes "[P].[Empresa_pag]". The alias is
				' inserted as is, without escaping.
				FromColumnText = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Duplicates are detected only by this text. The same column reached through two
			' clauses with different aliases yields two keys and two conditions, while a repeated
			' call with the same alias returns the first one.
			If _joinparameter.JoinConditions.ContainsKey( FromColumnText) Then
				CreatedJoinCondition = _joinparameter.JoinConditions(FromColumnText)
			Else
				' The new condition takes the key text, the parameter and the requested operand.
				' The remaining arguments are fixed at an empty string, False and two Nothing
				' values for every condition made here.
				CreatedJoinCondition = New JoinCondition( FromColumnText, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Adding through the JoinParameter is what makes the condition visible under the
				' key that the ContainsKey check above looks up on the next call.
				_joinparameter.AddJoinCondition(CreatedJoinCondition)
			End If

			' Callers receive the stored instance in both branches, so further changes they make
			' apply to the condition held by the join.
			Return CreatedJoinCondition
		End Function

		''' <summary>
		''' Lazily fills the cache from the tear-off, which it creates first if needed. Later reads
		''' return the same condition until ClearJoinConditions or a new clause resets the field.
		''' </summary>
		Public ReadOnly Property NumProc_Pag() As JoinCondition
			Get
				' Nothing marks a column not yet requested since construction or the last
				' ClearJoinConditions.
				If _NumProc_Pag_J Is Nothing Then
					_NumProc_Pag_J = TearOff.NumProc_Pag
				End If
				Return _NumProc_Pag_J
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern: one tear-off lookup per column, then the cached JoinCondition is
		''' returned.
		''' </summary>
		Public ReadOnly Property Empresa_pag() As JoinCondition
			Get
				If _Empresa_pag_J Is Nothing Then
					_Empresa_pag_J = TearOff.Empresa_pag
				End If
				Return _Empresa_pag_J
			End Get
		End Property

		Public ReadOnly Property NumParc_Pag() As JoinCondition
			Get
				If _NumParc_Pag_J Is Nothing Then
					_NumParc_Pag_J = TearOff.NumParc_Pag
				End If
				Return _NumParc_Pag_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_Pag() As JoinCondition
			Get
				If _ObraProc_Pag_J Is Nothing Then
					_ObraProc_Pag_J = TearOff.ObraProc_Pag
				End If
				Return _ObraProc_Pag_J
			End Get
		End Property

		Public ReadOnly Property BancoProc_Pag() As JoinCondition
			Get
				If _BancoProc_Pag_J Is Nothing Then
					_BancoProc_Pag_J = TearOff.BancoProc_Pag
				End If
				Return _BancoProc_Pag_J
			End Get
		End Property

		Public ReadOnly Property NumChq_Pag() As JoinCondition
			Get
				If _NumChq_Pag_J Is Nothing Then
					_NumChq_Pag_J = TearOff.NumChq_Pag
				End If
				Return _NumChq_Pag_J
			End Get
		End Property

		''' <summary>
		''' Like the other column properties, this never touches _joinparameter directly; any effect
		''' on the join comes from what TearOff.Cap_Pag does.
		''' </summary>
		Public ReadOnly Property Cap_Pag() As JoinCondition
			Get
				If _Cap_Pag_J Is Nothing Then
					_Cap_Pag_J = TearOff.Cap_Pag
				End If
				Return _Cap_Pag_J
			End Get
		End Property

		Public ReadOnly Property CodForn_Pag() As JoinCondition
			Get
				If _CodForn_Pag_J Is Nothing Then
					_CodForn_Pag_J = TearOff.CodForn_Pag
				End If
				Return _CodForn_Pag_J
			End Get
		End Property

		Public ReadOnly Property Conta_Pag() As JoinCondition
			Get
				If _Conta_Pag_J Is Nothing Then
					_Conta_Pag_J = TearOff.Conta_Pag
				End If
				Return _Conta_Pag_J
			End Get
		End Property

		Public ReadOnly Property User_Pag() As JoinCondition
			Get
				If _User_Pag_J Is Nothing Then
					_User_Pag_J = TearOff.User_Pag
				End If
				Return _User_Pag_J
			End Get
		End Property

		Public ReadOnly Property DataProc_Pag() As JoinCondition
			Get
				If _DataProc_Pag_J Is Nothing Then
					_DataProc_Pag_J = TearOff.DataProc_Pag
				End If
				Return _DataProc_Pag_J
			End Get
		End Property

		Public ReadOnly Property TipoProc_Pag() As JoinCondition
			Get
				If _TipoProc_Pag_J Is Nothing Then
					_TipoProc_Pag_J = TearOff.TipoProc_Pag
				End If
				Return _TipoProc_Pag_J
			End Get
		End Property

		''' <summary>
		''' Cached like the others. After ClearJoinConditions, the next read asks the tear-off again
		''' instead of returning the dropped condition.
		''' </summary>
		Public ReadOnly Property DataEmissao_Pag() As JoinCondition
			Get
				If _DataEmissao_Pag_J Is Nothing Then
					_DataEmissao_Pag_J = TearOff.DataEmissao_Pag
				End If
				Return _DataEmissao_Pag_J
			End Get
		End Property

		Public ReadOnly Property ValorProc_Pag() As JoinCondition
			Get
				If _ValorProc_Pag_J Is Nothing Then
					_ValorProc_Pag_J = TearOff.ValorProc_Pag
				End If
				Return _ValorProc_Pag_J
			End Get
		End Property

		Public ReadOnly Property ProvisaoProc_Pag() As JoinCondition
			Get
				If _ProvisaoProc_Pag_J Is Nothing Then
					_ProvisaoProc_Pag_J = TearOff.ProvisaoProc_Pag
				End If
				Return _ProvisaoProc_Pag_J
			End Get
		End Property

		Public ReadOnly Property DocFiscal_Pag() As JoinCondition
			Get
				If _DocFiscal_Pag_J Is Nothing Then
					_DocFiscal_Pag_J = TearOff.DocFiscal_Pag
				End If
				Return _DocFiscal_Pag_J
			End Get
		End Property

		Public ReadOnly Property Status_Pag() As JoinCondition
			Get
				If _Status_Pag_J Is Nothing Then
					_Status_Pag_J = TearOff.Status_Pag
				End If
				Return _Status_Pag_J
			End Get
		End Property

		Public ReadOnly Property PrioProc_Pag() As JoinCondition
			Get
				If _PrioProc_Pag_J Is Nothing Then
					_PrioProc_Pag_J = TearOff.PrioProc_Pag
				End If
				Return _PrioProc_Pag_J
			End Get
		End Property

		Public ReadOnly Property UsrConfDt_Pag() As JoinCondition
			Get
				If _UsrConfDt_Pag_J Is Nothing Then
					_UsrConfDt_Pag_J = TearOff.UsrConfDt_Pag
				End If
				Return _UsrConfDt_Pag_J
			End Get
		End Property

		Public ReadOnly Property UsrConfVl_Pag() As JoinCondition
			Get
				If _UsrConfVl_Pag_J Is Nothing Then
					_UsrConfVl_Pag_J = TearOff.UsrConfVl_Pag
				End If
				Return _UsrConfVl_Pag_J
			End Get
		End Property

		Public ReadOnly Property UsrConfQdade_Pag() As JoinCondition
			Get
				If _UsrConfQdade_Pag_J Is Nothing Then
					_UsrConfQdade_Pag_J = TearOff.UsrConfQdade_Pag
				End If
				Return _UsrConfQdade_Pag_J
			End Get
		End Property

		Public ReadOnly Property ConfProc_Pag() As JoinCondition
			Get
				If _ConfProc_Pag_J Is Nothing Then
					_ConfProc_Pag_J = TearOff.ConfProc_Pag
				End If
				Return _ConfProc_Pag_J
			End Get
		End Property

		''' <summary>
		''' Same cache-then-return pattern, keyed to its own field only.
		''' </summary>
		Public ReadOnly Property TipoChq_Pag() As JoinCondition
			Get
				If _TipoChq_Pag_J Is Nothing Then
					_TipoChq_Pag_J = TearOff.TipoChq_Pag
				End If
				Return _TipoChq_Pag_J
			End Get
		End Property

		Public ReadOnly Property ChqNome_Pag() As JoinCondition
			Get
				If _ChqNome_Pag_J Is Nothing Then
					_ChqNome_Pag_J = TearOff.ChqNome_Pag
				End If
				Return _ChqNome_Pag_J
			End Get
		End Property

		Public ReadOnly Property AcrescParc_Pag() As JoinCondition
			Get
				If _AcrescParc_Pag_J Is Nothing Then
					_AcrescParc_Pag_J = TearOff.AcrescParc_Pag
				End If
				Return _AcrescParc_Pag_J
			End Get
		End Property

		Public ReadOnly Property DescParc_Pag() As JoinCondition
			Get
				If _DescParc_Pag_J Is Nothing Then
					_DescParc_Pag_J = TearOff.DescParc_Pag
				End If
				Return _DescParc_Pag_J
			End Get
		End Property

		Public ReadOnly Property IntExt_Pag() As JoinCondition
			Get
				If _IntExt_Pag_J Is Nothing Then
					_IntExt_Pag_J = TearOff.IntExt_Pag
				End If
				Return _IntExt_Pag_J
			End Get
		End Property

		Public ReadOnly Property ObrFiscal_Pag() As JoinCondition
			Get
				If _ObrFiscal_Pag_J Is Nothing Then
					_ObrFiscal_Pag_J = TearOff.ObrFiscal_Pag
				End If
				Return _ObrFiscal_Pag_J
			End Get
		End Property

		Public ReadOnly Property DataConfDt_Pag() As JoinCondition
			Get
				If _DataConfDt_Pag_J Is Nothing Then
					_DataConfDt_Pag_J = TearOff.DataConfDt_Pag
				End If
				Return _DataConfDt_Pag_J
			End Get
		End Property

		Public ReadOnly Property DataConfVl_Pag() As JoinCondition
			Get
				If _DataConfVl_Pag_J Is Nothing Then
					_DataConfVl_Pag_J = TearOff.DataConfVl_Pag
				End If
				Return _DataConfVl_Pag_J
			End Get
		End Property

		Public ReadOnly Property DataConfQdade_Pag() As JoinCondition
			Get
				If _DataConfQdade_Pag_J Is Nothing Then
					_DataConfQdade_Pag_J = TearOff.DataConfQdade_Pag
				End If
				Return _DataConfQdade_Pag_J
			End Get
		End Property

		Public ReadOnly Property ObsPag_Pag() As JoinCondition
			Get
				If _ObsPag_Pag_J Is Nothing Then
					_ObsPag_Pag_J = TearOff.ObsPag_Pag
				End If
				Return _ObsPag_Pag_J
			End Get
		End Property

		''' <summary>
		''' Follows the per-column pattern described on the cache fields below.
		''' </summary>
		Public ReadOnly Property ObsEntreg_Pag() As JoinCondition
			Get
				If _ObsEntreg_Pag_J Is Nothing Then
					_ObsEntreg_Pag_J = TearOff.ObsEntreg_Pag
				End If
				Return _ObsEntreg_Pag_J
			End Get
		End Property

		''' <summary>
		''' One cache field per column. A property reads and writes only the field named after its
		''' column, so adding a column needs a field, a reset in the constructor and in
		''' ClearJoinConditions, and a property.
		''' </summary>
		Private _NumProc_Pag_J As JoinCondition

		Private _Empresa_pag_J As JoinCondition

		Private _NumParc_Pag_J As JoinCondition

		Private _ObraProc_Pag_J As JoinCondition

		Private _BancoProc_Pag_J As JoinCondition

		Private _NumChq_Pag_J As JoinCondition

		Private _Cap_Pag_J As JoinCondition

		Private _CodForn_Pag_J As JoinCondition

		Private _Conta_Pag_J As JoinCondition

		Private _User_Pag_J As JoinCondition

		Private _DataProc_Pag_J As JoinCondition

		Private _TipoProc_Pag_J As JoinCondition

		Private _DataEmissao_Pag_J As JoinCondition

		Private _ValorProc_Pag_J As JoinCondition

		Private _ProvisaoProc_Pag_J As JoinCondition

		Private _DocFiscal_Pag_J As JoinCondition

		Private _Status_Pag_J As JoinCondition

		Private _PrioProc_Pag_J As JoinCondition

		Private _UsrConfDt_Pag_J As JoinCondition

		Private _UsrConfVl_Pag_J As JoinCondition

		Private _UsrConfQdade_Pag_J As JoinCondition

		Private _ConfProc_Pag_J As JoinCondition

		Private _TipoChq_Pag_J As JoinCondition

		Private _ChqNome_Pag_J As JoinCondition

		Private _AcrescParc_Pag_J As JoinCondition

		Private _DescParc_Pag_J As JoinCondition

		Private _IntExt_Pag_J As JoinCondition

		Private _ObrFiscal_Pag_J As JoinCondition

		Private _DataConfDt_Pag_J As JoinCondition

		Private _DataConfVl_Pag_J As JoinCondition

		Private _DataConfQdade_Pag_J As JoinCondition

		Private _ObsPag_Pag_J As JoinCondition

		Private _ObsEntreg_Pag_J As JoinCondition

		Private _DtDocFisc_Pag_J As JoinCondition

		Private _NumFiscal_Pag_J As JoinCondition

		Private _NumCot_Pag_J As JoinCondition

		Private _EndEntr_Pag_J As JoinCondition

		Private _Endpag_Pag_J As JoinCondition

		Private _CodMed_Pag_J As JoinCondition

		Private _Contrato_Pag_J As JoinCondition

		Private _EmpPaga_Pag_J As JoinCondition

		Private _EmpFatura_Pag_J As JoinCondition

		Private _OrdemCompra_Pag_J As JoinCondition

		Private _CategProc_Pag_J As JoinCondition

		Private _HistLanc_Pag_J As JoinCondition

		Private _CategMovFin_Pag_J As JoinCondition

		Private _Anexos_pag_J As JoinCondition

		Private _NumEnt_Pag_J As JoinCondition

		Private _DataVencParc_Pag_J As JoinCondition

		Private _HistLancPago_Pag_J As JoinCondition

		Private _AutenticaPgtoElet_Pag_J As JoinCondition

		Private _TipoPagParc_pag_J As JoinCondition

		Private _StatusBoleto_pag_J As JoinCondition

		Private _CodigoBarra_pag_J As JoinCondition

		Private _NossoNumero_pag_J As JoinCondition

		Private _DataPag_pag_J As JoinCondition

		Private _ConvenioConta_pag_J As JoinCondition

		Private _DataAprovEmissao_pag_J As JoinCondition

		Private _UsrAprovEmissao_pag_J As JoinCondition

		Private _DataInicioCorrecao_Pag_J As JoinCondition

		Private _IndiceReajuste_pag_J As JoinCondition

		Private _EnviadoComoRiscoSacado_pag_J As JoinCondition

		Private _CodPesNovoBeneficiario_pag_J As JoinCondition

		Private _PixCopiaCola_pag_J As JoinCondition

		Private _PixTxid_pag_J As JoinCondition

		''' <summary>
		''' The single JoinParameter that every member of this clause reads or changes, and the
		''' source the tear-off is built from. It is assigned only in the constructor.
		''' </summary>
		Private _joinparameter as JoinParameter

		''' <summary>
		''' Stays Nothing until TearOff is first read. ClearJoinConditions does not reset it.
		''' </summary>
		Private _tearOff As TearOffJoinParameter 
    End Class
#End Region	

End Class
