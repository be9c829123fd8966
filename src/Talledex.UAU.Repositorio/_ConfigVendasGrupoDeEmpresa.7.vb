' Builds the aggregate and join parts of queries over the sales-configuration entity, with one
' accessor per column. On the aggregate side, a tear-off object creates an AggregateParameter for
' a named column and registers it on the owning entity's query. The clause properties cache that
' parameter, so repeated reads register it only once. AggregateClauseReset drops every cached
' parameter and flushes the query's aggregate list, so the next read starts again. On the join
' side, JoinClause wraps one JoinParameter, adds or reuses join conditions keyed by a qualified
' column name, and caches per-column conditions that ClearJoinConditions discards along with the
' parameter's condition collection.
Imports Talledex.UAU.DAL
Imports System
Imports System.Data.SqlClient
Imports UAUADODB

Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' ComVisible(False) hides this nested type from COM clients.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so that each getter can reach the clause's entity and add
			''' parameters to that entity's query. The clause must already be linked to its entity,
			''' because every getter dereferences it without checking.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read of a getter in this class builds a new AggregateParameter and appends it
			''' to the query, so reading the same property twice registers two parameters. The
			''' caching properties on AggregateClause are what limit this to one registration
			''' between resets.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_cvge() As AggregateParameter
				Get
					' Pairs the literal column name with the matching member of Parameters.
					' Changing either side alone would leave the registered name and the parameter
					' describing different columns.
					Dim where As AggregateParameter = New AggregateParameter("CodGrpEmp_cvge", Parameters.CodGrpEmp_cvge)
					' Registration happens as a side effect of the getter, before the caller
					' receives the parameter. The parameter is therefore already part of the query
					' even if the caller never configures it further.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' Returns the same instance that was just passed to AddAggregateParameter, so
					' the caller can keep configuring it.
					Return where
				End Get
			End Property

			Public ReadOnly Property ReservarComProposta_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReservarComProposta_cvge", Parameters.ReservarComProposta_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ConfirmarReservaAluguelComTaxa_cvge", Parameters.ConfirmarReservaAluguelComTaxa_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UmaPropostaPorUnidade_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UmaPropostaPorUnidade_cvge", Parameters.UmaPropostaPorUnidade_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VendaEstruturaComissao_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VendaEstruturaComissao_cvge", Parameters.VendaEstruturaComissao_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlterarComissaoDuranteLanc_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AlterarComissaoDuranteLanc_cvge", Parameters.AlterarComissaoDuranteLanc_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReceberParcialParcelaOrigem_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReceberParcialParcelaOrigem_cvge", Parameters.ReceberParcialParcelaOrigem_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MntParcelaEmBanco_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MntParcelaEmBanco_cvge", Parameters.MntParcelaEmBanco_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NaoReenviarParcelasEmBanco_cvge", Parameters.NaoReenviarParcelasEmBanco_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasExpiracaoBoletoProposta_cvge", Parameters.DiasExpiracaoBoletoProposta_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoMostarParcelaEmBanco_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NaoMostarParcelaEmBanco_cvge", Parameters.NaoMostarParcelaEmBanco_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EditarDescontoBoletoAvulso_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EditarDescontoBoletoAvulso_cvge", Parameters.EditarDescontoBoletoAvulso_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BoletoSomenteComIdxLancado_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BoletoSomenteComIdxLancado_cvge", Parameters.BoletoSomenteComIdxLancado_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ExcluirBoletoAoGerarNovo_cvge", Parameters.ExcluirBoletoAoGerarNovo_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasExpiracaoBoletoVenda_cvge", Parameters.DiasExpiracaoBoletoVenda_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TaxaDeBoleto_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TaxaDeBoleto_cvge", Parameters.TaxaDeBoleto_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesAposCorrecaoResiduo_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MesAposCorrecaoResiduo_cvge", Parameters.MesAposCorrecaoResiduo_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPersonCancelaVenda_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusPersonCancelaVenda_cvge", Parameters.StatusPersonCancelaVenda_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcultarPrecoExtrato_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("OcultarPrecoExtrato_cvge", Parameters.OcultarPrecoExtrato_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcultarTotalExtrato_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("OcultarTotalExtrato_cvge", Parameters.OcultarTotalExtrato_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcultarContratoExtrato_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("OcultarContratoExtrato_cvge", Parameters.OcultarContratoExtrato_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FreqPadraoVendaRapida_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FreqPadraoVendaRapida_cvge", Parameters.FreqPadraoVendaRapida_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesesAlterarRespTributos_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MesesAlterarRespTributos_cvge", Parameters.MesesAlterarRespTributos_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlcadaAprovRenegociacao_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AlcadaAprovRenegociacao_cvge", Parameters.AlcadaAprovRenegociacao_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroParcelaManutencao_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumeroParcelaManutencao_cvge", Parameters.NumeroParcelaManutencao_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NaoUtilizarAprovacaoMntVendas_cvge", Parameters.NaoUtilizarAprovacaoMntVendas_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PermitirBoletoRenegociadoWeb_cvge", Parameters.PermitirBoletoRenegociadoWeb_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescMoraAlteracaoVencBol_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescMoraAlteracaoVencBol_cvge", Parameters.DescMoraAlteracaoVencBol_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The cached AggregateClause.PorcentDescMulta_cvge property calls this getter at most
			''' once between resets. Calling it directly bypasses that cache and registers another
			''' parameter.
			''' </summary>
			Public ReadOnly Property PorcentDescMulta_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcentDescMulta_cvge", Parameters.PorcentDescMulta_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcentDescJuros_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PorcentDescJuros_cvge", Parameters.PorcentDescJuros_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasParaDescAposVencimento_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasParaDescAposVencimento_cvge", Parameters.DiasParaDescAposVencimento_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DiasCarenciaDescBoletoAvulso_cvge", Parameters.DiasCarenciaDescBoletoAvulso_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ControlarDiasCarenciaDesconto_cvge", Parameters.ControlarDiasCarenciaDesconto_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last tear-off accessor and follows the same create-and-register pattern.
			''' Its cached counterpart, _NumCampanhaDesconto_cvge_W, is cleared by
			''' AggregateClauseReset like the others.
			''' </summary>
			Public ReadOnly Property NumCampanhaDesconto_cvge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCampanhaDesconto_cvge", Parameters.NumCampanhaDesconto_cvge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor. Every getter reaches the query through this field, so a
			''' Nothing clause makes each getter throw a NullReferenceException.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Fetches the tear-off parameter lazily on first read and keeps it in
		''' _DescMoraAlteracaoVencBol_cvge_W. Only that first read adds a parameter to the query;
		''' later reads return the cached instance until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property DescMoraAlteracaoVencBol_cvge() As AggregateParameter 
			Get
				' Example: the first read finds the field Nothing and calls the tear-off, which
				' registers one parameter. A second read skips this branch and adds nothing,
				' leaving one registered parameter rather than two.
				If _DescMoraAlteracaoVencBol_cvge_W Is Nothing Then
					_DescMoraAlteracaoVencBol_cvge_W = TearOff.DescMoraAlteracaoVencBol_cvge
				End If
				Return _DescMoraAlteracaoVencBol_cvge_W
			End Get
		End Property

		''' <summary>
		''' Uses the same cache-on-first-read pattern, backed by _PorcentDescMulta_cvge_W. The
		''' tear-off getter runs only while that field is Nothing.
		''' </summary>
		Public ReadOnly Property PorcentDescMulta_cvge() As AggregateParameter 
			Get
				If _PorcentDescMulta_cvge_W Is Nothing Then
					_PorcentDescMulta_cvge_W = TearOff.PorcentDescMulta_cvge
				End If
				Return _PorcentDescMulta_cvge_W
			End Get
		End Property

		''' <summary>
		''' Caches the PorcentDescJuros_cvge parameter in its own field. Each column has a separate
		''' slot, so reading one column never registers another.
		''' </summary>
		Public ReadOnly Property PorcentDescJuros_cvge() As AggregateParameter 
			Get
				If _PorcentDescJuros_cvge_W Is Nothing Then
					_PorcentDescJuros_cvge_W = TearOff.PorcentDescJuros_cvge
				End If
				Return _PorcentDescJuros_cvge_W
			End Get
		End Property

		Public ReadOnly Property DiasParaDescAposVencimento_cvge() As AggregateParameter 
			Get
				If _DiasParaDescAposVencimento_cvge_W Is Nothing Then
					_DiasParaDescAposVencimento_cvge_W = TearOff.DiasParaDescAposVencimento_cvge
				End If
				Return _DiasParaDescAposVencimento_cvge_W
			End Get
		End Property

		Public ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As AggregateParameter 
			Get
				If _DiasCarenciaDescBoletoAvulso_cvge_W Is Nothing Then
					_DiasCarenciaDescBoletoAvulso_cvge_W = TearOff.DiasCarenciaDescBoletoAvulso_cvge
				End If
				Return _DiasCarenciaDescBoletoAvulso_cvge_W
			End Get
		End Property

		Public ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As AggregateParameter 
			Get
				If _ControlarDiasCarenciaDesconto_cvge_W Is Nothing Then
					_ControlarDiasCarenciaDesconto_cvge_W = TearOff.ControlarDiasCarenciaDesconto_cvge
				End If
				Return _ControlarDiasCarenciaDesconto_cvge_W
			End Get
		End Property

		''' <summary>
		''' Once cached, this parameter stays registered and reachable until AggregateClauseReset
		''' sets _NumCampanhaDesconto_cvge_W back to Nothing.
		''' </summary>
		Public ReadOnly Property NumCampanhaDesconto_cvge() As AggregateParameter 
			Get
				If _NumCampanhaDesconto_cvge_W Is Nothing Then
					_NumCampanhaDesconto_cvge_W = TearOff.NumCampanhaDesconto_cvge
				End If
				Return _NumCampanhaDesconto_cvge_W
			End Get
		End Property

		''' <summary>
		''' Returns the aggregate clause to an empty state in two steps: it sets each of the 34
		''' cached _W fields to Nothing, then flushes the query's aggregate parameters. Both steps
		''' are needed. Without clearing the fields, cached properties would keep returning
		''' parameters from before the flush, and because those fields are not Nothing they would
		''' never call the tear-off to register again.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The fields cleared here cover the same 34 columns as the tear-off getters, so no cached
		' parameter survives the reset.
		_CodGrpEmp_cvge_W = Nothing
		_ReservarComProposta_cvge_W = Nothing
		_ConfirmarReservaAluguelComTaxa_cvge_W = Nothing
		_UmaPropostaPorUnidade_cvge_W = Nothing
		_VendaEstruturaComissao_cvge_W = Nothing
		_AlterarComissaoDuranteLanc_cvge_W = Nothing
		_ReceberParcialParcelaOrigem_cvge_W = Nothing
		_MntParcelaEmBanco_cvge_W = Nothing
		_NaoReenviarParcelasEmBanco_cvge_W = Nothing
		_DiasExpiracaoBoletoProposta_cvge_W = Nothing
		_NaoMostarParcelaEmBanco_cvge_W = Nothing
		_EditarDescontoBoletoAvulso_cvge_W = Nothing
		_BoletoSomenteComIdxLancado_cvge_W = Nothing
		_ExcluirBoletoAoGerarNovo_cvge_W = Nothing
		_DiasExpiracaoBoletoVenda_cvge_W = Nothing
		_TaxaDeBoleto_cvge_W = Nothing
		_MesAposCorrecaoResiduo_cvge_W = Nothing
		_StatusPersonCancelaVenda_cvge_W = Nothing
		_OcultarPrecoExtrato_cvge_W = Nothing
		_OcultarTotalExtrato_cvge_W = Nothing
		_OcultarContratoExtrato_cvge_W = Nothing
		_FreqPadraoVendaRapida_cvge_W = Nothing
		_MesesAlterarRespTributos_cvge_W = Nothing
		_AlcadaAprovRenegociacao_cvge_W = Nothing
		_NumeroParcelaManutencao_cvge_W = Nothing
		_NaoUtilizarAprovacaoMntVendas_cvge_W = Nothing
		_PermitirBoletoRenegociadoWeb_cvge_W = Nothing
		_DescMoraAlteracaoVencBol_cvge_W = Nothing
		_PorcentDescMulta_cvge_W = Nothing
		_PorcentDescJuros_cvge_W = Nothing
		_DiasParaDescAposVencimento_cvge_W = Nothing
		_DiasCarenciaDescBoletoAvulso_cvge_W = Nothing
		_ControlarDiasCarenciaDesconto_cvge_W = Nothing
		_NumCampanhaDesconto_cvge_W = Nothing
			' Runs after the fields are cleared. The next read of any aggregate property then goes
			' through the tear-off again and registers a fresh parameter.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
    End Class	

#End Region	

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class JoinClause
		
		''' <summary>
		''' The JoinParameter supplied here is shared by every member of the class: result columns,
		''' conditions and the tear-off all act on it. Members dereference it without checks, so it
		''' should not be Nothing.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub		

		''' <summary>
		''' Created on first use and reused afterwards, wrapping the same JoinParameter. All the
		''' cached condition properties below go through this single tear-off instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards the column name to the join parameter's AddResultColumnFromJoinedTable. Nothing
		''' is validated here, so an empty or unknown name is passed through as is.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Forwards to the join parameter. Unlike ClearJoinConditions, it leaves the cached _J
		''' condition fields untouched.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub		

		''' <summary>
		''' Protected, so only this class and its derived classes can clear conditions. It empties
		''' the parameter's condition collection first and then resets every cached _J field. The
		''' two must stay in step: a cached condition that was not reset would still be returned by
		''' its property after the collection was emptied, and it would not be added back.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' After this call, the ContainsKey check in AddJoinCondition finds nothing, so the
			' next call for any column creates a new condition.
			Me._joinparameter.JoinConditions.Clear()
			' These 34 assignments mirror the 34 _J fields declared below. A field added there but
			' not here would keep its condition after a clear.
			Me._CodGrpEmp_cvge_J = Nothing
			Me._ReservarComProposta_cvge_J = Nothing
			Me._ConfirmarReservaAluguelComTaxa_cvge_J = Nothing
			Me._UmaPropostaPorUnidade_cvge_J = Nothing
			Me._VendaEstruturaComissao_cvge_J = Nothing
			Me._AlterarComissaoDuranteLanc_cvge_J = Nothing
			Me._ReceberParcialParcelaOrigem_cvge_J = Nothing
			Me._MntParcelaEmBanco_cvge_J = Nothing
			Me._NaoReenviarParcelasEmBanco_cvge_J = Nothing
			Me._DiasExpiracaoBoletoProposta_cvge_J = Nothing
			Me._NaoMostarParcelaEmBanco_cvge_J = Nothing
			Me._EditarDescontoBoletoAvulso_cvge_J = Nothing
			Me._BoletoSomenteComIdxLancado_cvge_J = Nothing
			Me._ExcluirBoletoAoGerarNovo_cvge_J = Nothing
			Me._DiasExpiracaoBoletoVenda_cvge_J = Nothing
			Me._TaxaDeBoleto_cvge_J = Nothing
			Me._MesAposCorrecaoResiduo_cvge_J = Nothing
			Me._StatusPersonCancelaVenda_cvge_J = Nothing
			Me._OcultarPrecoExtrato_cvge_J = Nothing
			Me._OcultarTotalExtrato_cvge_J = Nothing
			Me._OcultarContratoExtrato_cvge_J = Nothing
			Me._FreqPadraoVendaRapida_cvge_J = Nothing
			Me._MesesAlterarRespTributos_cvge_J = Nothing
			Me._AlcadaAprovRenegociacao_cvge_J = Nothing
			Me._NumeroParcelaManutencao_cvge_J = Nothing
			Me._NaoUtilizarAprovacaoMntVendas_cvge_J = Nothing
			Me._PermitirBoletoRenegociadoWeb_cvge_J = Nothing
			Me._DescMoraAlteracaoVencBol_cvge_J = Nothing
			Me._PorcentDescMulta_cvge_J = Nothing
			Me._PorcentDescJuros_cvge_J = Nothing
			Me._DiasParaDescAposVencimento_cvge_J = Nothing
			Me._DiasCarenciaDescBoletoAvulso_cvge_J = Nothing
			Me._ControlarDiasCarenciaDesconto_cvge_J = Nothing
			Me._NumCampanhaDesconto_cvge_J = Nothing
		End Sub

        ''' <summary>
        ''' Returns the join condition for a column, creating one only if none is stored under its
        ''' qualified name. FromJoinClause decides how the name is qualified, ColumnParameter
        ''' supplies the column, and Operand defaults to Equal. Two calls with the same key return
        ''' the same condition object, and the second call adds nothing to the join parameter.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinCondition As JoinCondition

            Dim QualifyFromColumn As String
            ' With no source clause, the key is the bare column name. ColumnParameter must not be
            ' Nothing in either branch, because its Name is read.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only a leading one. A parameter named
                ' "@CodGrpEmp_cvge" gives the key CodGrpEmp_cvge.
                QualifyFromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualifies the column with the other clause's joined alias, both in brackets.
                ' Example: alias "cv" and parameter "@TaxaDeBoleto_cvge" give the key
                ' "[cv].[TaxaDeBoleto_cvge]". The same column reached through two differently
                ' aliased clauses therefore yields two separate conditions.
                QualifyFromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Looks up the condition by its qualified key. When a match is found, the stored
            ' condition is returned as it is, and this call's Operand does not replace the one it
            ' was created with.
            If Me._joinparameter.JoinConditions.ContainsKey(QualifyFromColumn) Then
                joinCondition = Me._joinparameter.JoinConditions(QualifyFromColumn)
            Else
                ' Builds the new condition from the key, the parameter and the operand. The
                ' remaining arguments are always an empty string, False and two Nothing values for
                ' conditions created here.
                joinCondition = New JoinCondition(QualifyFromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Only newly built conditions are added, so this method never adds a condition for
                ' an existing key a second time.
                Me._joinparameter.AddJoinCondition(joinCondition)
            End If

            ' Whether found or created, the returned condition belongs to this clause's
            ' JoinParameter, so later changes the caller makes to it affect this join.
            Return joinCondition
        End Function


		''' <summary>
		''' Caches the tear-off's condition for this column in _CodGrpEmp_cvge_J on first read.
		''' Later reads return that same condition until ClearJoinConditions resets the field.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_cvge() As JoinCondition 
			Get
				If _CodGrpEmp_cvge_J Is Nothing Then
					_CodGrpEmp_cvge_J = TearOff.CodGrpEmp_cvge
				End If
				Return _CodGrpEmp_cvge_J
			End Get
		End Property

		''' <summary>
		''' Uses the same lazy cache, held in _ReservarComProposta_cvge_J. Reading it again before a
		''' clear never asks the tear-off a second time.
		''' </summary>
		Public ReadOnly Property ReservarComProposta_cvge() As JoinCondition 
			Get
				If _ReservarComProposta_cvge_J Is Nothing Then
					_ReservarComProposta_cvge_J = TearOff.ReservarComProposta_cvge
				End If
				Return _ReservarComProposta_cvge_J
			End Get
		End Property

		Public ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As JoinCondition 
			Get
				If _ConfirmarReservaAluguelComTaxa_cvge_J Is Nothing Then
					_ConfirmarReservaAluguelComTaxa_cvge_J = TearOff.ConfirmarReservaAluguelComTaxa_cvge
				End If
				Return _ConfirmarReservaAluguelComTaxa_cvge_J
			End Get
		End Property

		''' <summary>
		''' After ClearJoinConditions, this field is Nothing again, so the next read obtains a fresh
		''' condition from the tear-off.
		''' </summary>
		Public ReadOnly Property UmaPropostaPorUnidade_cvge() As JoinCondition 
			Get
				If _UmaPropostaPorUnidade_cvge_J Is Nothing Then
					_UmaPropostaPorUnidade_cvge_J = TearOff.UmaPropostaPorUnidade_cvge
				End If
				Return _UmaPropostaPorUnidade_cvge_J
			End Get
		End Property

		Public ReadOnly Property VendaEstruturaComissao_cvge() As JoinCondition 
			Get
				If _VendaEstruturaComissao_cvge_J Is Nothing Then
					_VendaEstruturaComissao_cvge_J = TearOff.VendaEstruturaComissao_cvge
				End If
				Return _VendaEstruturaComissao_cvge_J
			End Get
		End Property

		''' <summary>
		''' Follows the same pattern as the properties above. Each column uses its own _J slot, so
		''' clearing or filling one slot leaves the others alone.
		''' </summary>
		Public ReadOnly Property AlterarComissaoDuranteLanc_cvge() As JoinCondition 
			Get
				If _AlterarComissaoDuranteLanc_cvge_J Is Nothing Then
					_AlterarComissaoDuranteLanc_cvge_J = TearOff.AlterarComissaoDuranteLanc_cvge
				End If
				Return _AlterarComissaoDuranteLanc_cvge_J
			End Get
		End Property


        ''' <summary>
        ''' Holds one cache slot per column, each starting as Nothing and reset by
        ''' ClearJoinConditions. A slot is filled by its column's property on first read.
        ''' </summary>
        Private _CodGrpEmp_cvge_J As JoinCondition = Nothing
        Private _ReservarComProposta_cvge_J As JoinCondition = Nothing
        Private _ConfirmarReservaAluguelComTaxa_cvge_J As JoinCondition = Nothing
        Private _UmaPropostaPorUnidade_cvge_J As JoinCondition = Nothing
        Private _VendaEstruturaComissao_cvge_J As JoinCondition = Nothing
        Private _AlterarComissaoDuranteLanc_cvge_J As JoinCondition = Nothing
        Private _ReceberParcialParcelaOrigem_cvge_J As JoinCondition = Nothing
        Private _MntParcelaEmBanco_cvge_J As JoinCondition = Nothing
        Private _NaoReenviarParcelasEmBanco_cvge_J As JoinCondition = Nothing
        Private _DiasExpiracaoBoletoProposta_cvge_J As JoinCondition = Nothing
        Private _NaoMostarParcelaEmBanco_cvge_J As JoinCondition = Nothing
        Private _EditarDescontoBoletoAvulso_cvge_J As JoinCondition = Nothing
        Private _BoletoSomenteComIdxLancado_cvge_J As JoinCondition = Nothing
        Private _ExcluirBoletoAoGerarNovo_cvge_J As JoinCondition = Nothing
        Private _DiasExpiracaoBoletoVenda_cvge_J As JoinCondition = Nothing
        Private _TaxaDeBoleto_cvge_J As JoinCondition = Nothing
        Private _MesAposCorrecaoResiduo_cvge_J As JoinCondition = Nothing
        Private _StatusPersonCancelaVenda_cvge_J As JoinCondition = Nothing
        Private _OcultarPrecoExtrato_cvge_J As JoinCondition = Nothing
        Private _OcultarTotalExtrato_cvge_J As JoinCondition = Nothing
        Private _OcultarContratoExtrato_cvge_J As JoinCondition = Nothing
        Private _FreqPadraoVendaRapida_cvge_J As JoinCondition = Nothing
        Private _MesesAlterarRespTributos_cvge_J As JoinCondition = Nothing
        Private _AlcadaAprovRenegociacao_cvge_J As JoinCondition = Nothing
        Private _NumeroParcelaManutencao_cvge_J As JoinCondition = Nothing
        Private _NaoUtilizarAprovacaoMntVendas_cvge_J As JoinCondition = Nothing
        Private _PermitirBoletoRenegociadoWeb_cvge_J As JoinCondition = Nothing
        Private _DescMoraAlteracaoVencBol_cvge_J As JoinCondition = Nothing
        Private _PorcentDescMulta_cvge_J As JoinCondition = Nothing
        Private _PorcentDescJuros_cvge_J As JoinCondition = Nothing
        Private _DiasParaDescAposVencimento_cvge_J As JoinCondition = Nothing
        Private _DiasCarenciaDescBoletoAvulso_cvge_J As JoinCondition = Nothing
        Private _ControlarDiasCarenciaDesconto_cvge_J As JoinCondition = Nothing
        Private _NumCampanhaDesconto_cvge_J As JoinCondition = Nothing

		''' <summary>
		''' Set once by the constructor and never reassigned in this class. Every join operation
		''' here reads or changes it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Starts as Nothing and is created lazily by TearOff. ClearJoinConditions does not reset
		''' it, so the same tear-off survives a clear.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

    End Class
#End Region	

End Class
