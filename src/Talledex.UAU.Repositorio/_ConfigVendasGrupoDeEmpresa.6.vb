' Supplies per-column filter and aggregate accessors for the _ConfigVendasGrupoDeEmpresa entity.
' On the where side, each TearOffWhereParameter property builds an Equal WhereParameter from a
' column name string and the matching Parameters member, registers it on the owning entity's Query
' against its QuerySource, and hands it back. On the aggregate side, AggregateClause keeps the
' entity from its constructor, creates one TearOffAggregateParameter on demand, and lets each
' property copy its column's parameter from that tear-off into a private field on first read. The
' where side changes the entity's Query, while the aggregate side keeps its state inside the
' clause instance.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
	Inherits SqlClientEntity

#Region " Where Clause "
	Partial Public Class WhereClause
		Partial Public Class TearOffWhereParameter

			
			''' <summary>
			''' Reading this property is not a plain lookup. Every read builds a new equality
			''' condition and appends it to the entity's query, so reading it twice adds the same
			''' condition twice. Hold on to the returned parameter rather than reading the property
			''' again.
			''' </summary>
			Public ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As WhereParameter
				Get
					' The name string and the Parameters member refer to the same column and must
					' be kept in step when a column is renamed. The condition always starts with
					' the Equal operand.
					Dim where As WhereParameter = New WhereParameter("DiasExpiracaoBoletoProposta_cvge", Parameters.DiasExpiracaoBoletoProposta_cvge, WhereParameter.Operand.Equal)
					' The condition is registered before it is returned, so it is part of the
					' query even if the caller discards the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller receives the same reference that was passed to AddWhereParemeter
					' a line earlier, so the returned object and the registered one are the same
					' instance.
					Return where
				End Get
			End Property
			
			''' <summary>
			''' Like the property above, each read appends one more Equal condition on this column
			''' to the query.
			''' </summary>
			Public ReadOnly Property NaoMostarParcelaEmBanco_cvge() As WhereParameter
				Get
					' QuerySource is read again on every access, so the condition is registered
					' against whatever source the entity reports at that moment, not one captured
					' when the clause was created.
					Dim where As WhereParameter = New WhereParameter("NaoMostarParcelaEmBanco_cvge", Parameters.NaoMostarParcelaEmBanco_cvge, WhereParameter.Operand.Equal)
					' The chain runs from the tear-off to its clause and from the clause to the
					' entity. If either link is Nothing, this line throws NullReferenceException
					' after the WhereParameter has been built, and no condition is added.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			''' <summary>
			''' A debugger watch or tooltip that evaluates this property also runs the getter, so
			''' inspecting it adds a condition just as code does.
			''' </summary>
			Public ReadOnly Property EditarDescontoBoletoAvulso_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EditarDescontoBoletoAvulso_cvge", Parameters.EditarDescontoBoletoAvulso_cvge, WhereParameter.Operand.Equal)
					' Example: reading this property once and BoletoSomenteComIdxLancado_cvge once
					' leaves two added conditions. Reading this one a second time makes three, two
					' of them identical Equal tests on EditarDescontoBoletoAvulso_cvge.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property BoletoSomenteComIdxLancado_cvge() As WhereParameter
				Get
					' The operand is fixed in this constructor call, so any comparison other than
					' Equal has to be arranged outside this getter.
					Dim where As WhereParameter = New WhereParameter("BoletoSomenteComIdxLancado_cvge", Parameters.BoletoSomenteComIdxLancado_cvge, WhereParameter.Operand.Equal)
					' AddWhereParemeter is called at the moment of the read. Reading
					' OcultarPrecoExtrato_cvge and then this property therefore makes the two
					' calls in that order.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As WhereParameter
				Get
					' No check is made for an existing condition on this column. The getter cannot
					' tell a first read from a repeated one, so guarding against duplicates is
					' left to the caller.
					Dim where As WhereParameter = New WhereParameter("ExcluirBoletoAoGerarNovo_cvge", Parameters.ExcluirBoletoAoGerarNovo_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As WhereParameter
				Get
					' DiasExpiracaoBoletoVenda_cvge and DiasExpiracaoBoletoProposta_cvge are
					' separate columns with separate getters. Reading one registers nothing for
					' the other.
					Dim where As WhereParameter = New WhereParameter("DiasExpiracaoBoletoVenda_cvge", Parameters.DiasExpiracaoBoletoVenda_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property TaxaDeBoleto_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TaxaDeBoleto_cvge", Parameters.TaxaDeBoleto_cvge, WhereParameter.Operand.Equal)
					' Registration goes through the entity reached from _clause, not through the
					' tear-off itself. Every tear-off built on the same entity adds to that one
					' query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property MesAposCorrecaoResiduo_cvge() As WhereParameter
				Get
					' Each getter is self-contained: it takes no arguments and reads no state of
					' its own beyond the clause link. Adding a column means copying this
					' three-step pattern with both the name string and the Parameters member
					' changed.
					Dim where As WhereParameter = New WhereParameter("MesAposCorrecaoResiduo_cvge", Parameters.MesAposCorrecaoResiduo_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property StatusPersonCancelaVenda_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StatusPersonCancelaVenda_cvge", Parameters.StatusPersonCancelaVenda_cvge, WhereParameter.Operand.Equal)
					' The registered object is created fresh on each read, so two reads give two
					' distinct WhereParameter instances even though they test the same column.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property OcultarPrecoExtrato_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OcultarPrecoExtrato_cvge", Parameters.OcultarPrecoExtrato_cvge, WhereParameter.Operand.Equal)
					' Reading OcultarPrecoExtrato_cvge, OcultarTotalExtrato_cvge and
					' OcultarContratoExtrato_cvge once each adds three conditions, one per column.
					' Nothing here groups them, so each is added on its own.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property OcultarTotalExtrato_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OcultarTotalExtrato_cvge", Parameters.OcultarTotalExtrato_cvge, WhereParameter.Operand.Equal)
					' An exception thrown inside AddWhereParemeter leaves the getter without
					' returning. The caller then never receives the WhereParameter built on the
					' line above.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property OcultarContratoExtrato_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("OcultarContratoExtrato_cvge", Parameters.OcultarContratoExtrato_cvge, WhereParameter.Operand.Equal)
					' The getter has no lock, so two threads reading where properties on the same
					' entity call AddWhereParemeter at the same time on one shared Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property FreqPadraoVendaRapida_cvge() As WhereParameter
				Get
					' The return value can be ignored when only the filter is wanted. The
					' condition is already on the query once this line runs.
					Dim where As WhereParameter = New WhereParameter("FreqPadraoVendaRapida_cvge", Parameters.FreqPadraoVendaRapida_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property MesesAlterarRespTributos_cvge() As WhereParameter
				Get
					' The column name is given as a plain string, so a mistyped name is not caught
					' when the code compiles, unlike the Parameters member next to it.
					Dim where As WhereParameter = New WhereParameter("MesesAlterarRespTributos_cvge", Parameters.MesesAlterarRespTributos_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property AlcadaAprovRenegociacao_cvge() As WhereParameter
				Get
					' Reading this property inside a loop adds one condition per iteration. Ten
					' iterations on AlcadaAprovRenegociacao_cvge leave ten Equal conditions on
					' that column.
					Dim where As WhereParameter = New WhereParameter("AlcadaAprovRenegociacao_cvge", Parameters.AlcadaAprovRenegociacao_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumeroParcelaManutencao_cvge() As WhereParameter
				Get
					' Getters in this class differ only in the column they name. The construction,
					' the registration and the return are the same for each.
					Dim where As WhereParameter = New WhereParameter("NumeroParcelaManutencao_cvge", Parameters.NumeroParcelaManutencao_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As WhereParameter
				Get
					' Because registration happens in the getter, merely passing this property as
					' an argument to another method counts as a read and adds a condition.
					Dim where As WhereParameter = New WhereParameter("NaoUtilizarAprovacaoMntVendas_cvge", Parameters.NaoUtilizarAprovacaoMntVendas_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As WhereParameter
				Get
					' The tear-off itself holds no list of conditions. Everything this getter adds
					' goes into the entity's Query, so clearing that query is what removes them.
					Dim where As WhereParameter = New WhereParameter("PermitirBoletoRenegociadoWeb_cvge", Parameters.PermitirBoletoRenegociadoWeb_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DescMoraAlteracaoVencBol_cvge() As WhereParameter
				Get
					' Each read creates a WhereParameter whether or not the caller uses it, so
					' discarding the result leaves an Equal condition on
					' DescMoraAlteracaoVencBol_cvge in the query.
					Dim where As WhereParameter = New WhereParameter("DescMoraAlteracaoVencBol_cvge", Parameters.DescMoraAlteracaoVencBol_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			''' <summary>
			''' Like the other where properties, each read registers another condition on this
			''' column. Building a filter on several columns therefore means reading each property
			''' once.
			''' </summary>
			Public ReadOnly Property PorcentDescMulta_cvge() As WhereParameter
				Get
					' Example: a filter on PorcentDescMulta_cvge and PorcentDescJuros_cvge takes
					' one read of each, giving two added conditions.
					Dim where As WhereParameter = New WhereParameter("PorcentDescMulta_cvge", Parameters.PorcentDescMulta_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property PorcentDescJuros_cvge() As WhereParameter
				Get
					' PorcentDescJuros_cvge and PorcentDescMulta_cvge use separate Parameters
					' members. Changing one column's definition does not affect the other's
					' condition.
					Dim where As WhereParameter = New WhereParameter("PorcentDescJuros_cvge", Parameters.PorcentDescJuros_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DiasParaDescAposVencimento_cvge() As WhereParameter
				Get
					' The condition is tied to this entity's query only. Another entity of the
					' same class has its own Query, which this read does not touch.
					Dim where As WhereParameter = New WhereParameter("DiasParaDescAposVencimento_cvge", Parameters.DiasParaDescAposVencimento_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As WhereParameter
				Get
					' This is the same construct-register-return sequence. Registering before
					' returning is what makes the condition count even when the result is thrown
					' away.
					Dim where As WhereParameter = New WhereParameter("DiasCarenciaDescBoletoAvulso_cvge", Parameters.DiasCarenciaDescBoletoAvulso_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As WhereParameter
				Get
					' As with every getter here, a Nothing _clause or _entity surfaces as
					' NullReferenceException on this line, not on the constructor call above.
					Dim where As WhereParameter = New WhereParameter("ControlarDiasCarenciaDesconto_cvge", Parameters.ControlarDiasCarenciaDesconto_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property NumCampanhaDesconto_cvge() As WhereParameter
				Get
					' NumCampanhaDesconto_cvge closes this group of where getters. A new column is
					' added by following the same three-line body.
					Dim where As WhereParameter = New WhereParameter("NumCampanhaDesconto_cvge", Parameters.NumCampanhaDesconto_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
	
		End Class
	End Class
#End Region	

#Region "Aggregate Clause"
	<ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' The entity is stored as given, without a check. The aggregate parameters later built
		''' through the tear-off belong to this entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Nothing is accepted without error. The constructor only makes this assignment, so it
			' cannot fail on its own.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off is built on first read and reused afterwards, so every aggregate property
		''' of this clause draws from the same tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The check and the assignment are not synchronized. Two first reads at the same
				' moment can each build a tear-off, and the later assignment wins, so an instance
				' of this clause is meant to be read from one thread.
				If _tearOff Is Nothing Then
					' The tear-off receives this clause, so _entity has to be set by the
					' constructor before the first aggregate property is read.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' _tearOff is never reset in this class, so the instance built on first read lives
				' as long as the clause does.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the where-clause getters, the aggregate getters cache. The first read fetches the
		''' parameter from the tear-off, and every later read returns that same object without going
		''' back to the tear-off.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_cvge() As AggregateParameter 
			Get
				' Nothing means the parameter has not been fetched yet. If the tear-off returned
				' Nothing, the fetch would simply repeat on the next read.
				If _CodGrpEmp_cvge_W Is Nothing Then
					' Reading TearOff here creates the shared tear-off if no aggregate property
					' has been read yet. The first aggregate read of any column pays for building
					' it.
					_CodGrpEmp_cvge_W = TearOff.CodGrpEmp_cvge
				End If
				' Two reads return the same reference, so anything set through one is seen through
				' the other.
				Return _CodGrpEmp_cvge_W
			End Get
		End Property

		Public ReadOnly Property ReservarComProposta_cvge() As AggregateParameter 
			Get
				If _ReservarComProposta_cvge_W Is Nothing Then
					' Once this field holds a value, it is not replaced. A later change in what
					' the tear-off returns for this column is not seen through this property.
					_ReservarComProposta_cvge_W = TearOff.ReservarComProposta_cvge
				End If
				Return _ReservarComProposta_cvge_W
			End Get
		End Property

		Public ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As AggregateParameter 
			Get
				If _ConfirmarReservaAluguelComTaxa_cvge_W Is Nothing Then
					' Caching is per clause instance. A second AggregateClause built on the same
					' entity creates its own tear-off and has its own cache fields.
					_ConfirmarReservaAluguelComTaxa_cvge_W = TearOff.ConfirmarReservaAluguelComTaxa_cvge
				End If
				Return _ConfirmarReservaAluguelComTaxa_cvge_W
			End Get
		End Property

		Public ReadOnly Property UmaPropostaPorUnidade_cvge() As AggregateParameter 
			Get
				If _UmaPropostaPorUnidade_cvge_W Is Nothing Then
					' Example: reading this property three times calls
					' TearOff.UmaPropostaPorUnidade_cvge once. The second and third reads return
					' the field directly.
					_UmaPropostaPorUnidade_cvge_W = TearOff.UmaPropostaPorUnidade_cvge
				End If
				Return _UmaPropostaPorUnidade_cvge_W
			End Get
		End Property

		Public ReadOnly Property VendaEstruturaComissao_cvge() As AggregateParameter 
			Get
				If _VendaEstruturaComissao_cvge_W Is Nothing Then
					' Unlike the where getters, this read does not touch the entity's Query. It
					' only fetches from the tear-off and stores the result.
					_VendaEstruturaComissao_cvge_W = TearOff.VendaEstruturaComissao_cvge
				End If
				Return _VendaEstruturaComissao_cvge_W
			End Get
		End Property

		Public ReadOnly Property AlterarComissaoDuranteLanc_cvge() As AggregateParameter 
			Get
				If _AlterarComissaoDuranteLanc_cvge_W Is Nothing Then
					_AlterarComissaoDuranteLanc_cvge_W = TearOff.AlterarComissaoDuranteLanc_cvge
				End If
				Return _AlterarComissaoDuranteLanc_cvge_W
			End Get
		End Property

		Public ReadOnly Property ReceberParcialParcelaOrigem_cvge() As AggregateParameter 
			Get
				If _ReceberParcialParcelaOrigem_cvge_W Is Nothing Then
					' The fetch and the store are separate steps without a lock. Two first reads
					' at once can each fetch, and the field keeps whichever store runs last.
					_ReceberParcialParcelaOrigem_cvge_W = TearOff.ReceberParcialParcelaOrigem_cvge
				End If
				Return _ReceberParcialParcelaOrigem_cvge_W
			End Get
		End Property

		Public ReadOnly Property MntParcelaEmBanco_cvge() As AggregateParameter 
			Get
				If _MntParcelaEmBanco_cvge_W Is Nothing Then
					' Aggregate reads are cheap after the first one, so reading the same aggregate
					' property several times in a row is harmless, unlike with the where
					' properties.
					_MntParcelaEmBanco_cvge_W = TearOff.MntParcelaEmBanco_cvge
				End If
				Return _MntParcelaEmBanco_cvge_W
			End Get
		End Property

		Public ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As AggregateParameter 
			Get
				If _NaoReenviarParcelasEmBanco_cvge_W Is Nothing Then
					_NaoReenviarParcelasEmBanco_cvge_W = TearOff.NaoReenviarParcelasEmBanco_cvge
				End If
				Return _NaoReenviarParcelasEmBanco_cvge_W
			End Get
		End Property

		''' <summary>
		''' This column is also exposed as a where condition. There each read registers a new
		''' condition, while here the aggregate parameter is created once and reused.
		''' </summary>
		Public ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As AggregateParameter 
			Get
				If _DiasExpiracaoBoletoProposta_cvge_W Is Nothing Then
					' The aggregate getter and the where getter for this column live in different
					' nested classes. Reading one never fills the other's state.
					_DiasExpiracaoBoletoProposta_cvge_W = TearOff.DiasExpiracaoBoletoProposta_cvge
				End If
				Return _DiasExpiracaoBoletoProposta_cvge_W
			End Get
		End Property

		Public ReadOnly Property NaoMostarParcelaEmBanco_cvge() As AggregateParameter 
			Get
				If _NaoMostarParcelaEmBanco_cvge_W Is Nothing Then
					' The cache field is tested for Nothing and nothing else. A valid parameter
					' object is therefore cached from the first read onward.
					_NaoMostarParcelaEmBanco_cvge_W = TearOff.NaoMostarParcelaEmBanco_cvge
				End If
				Return _NaoMostarParcelaEmBanco_cvge_W
			End Get
		End Property

		Public ReadOnly Property EditarDescontoBoletoAvulso_cvge() As AggregateParameter 
			Get
				If _EditarDescontoBoletoAvulso_cvge_W Is Nothing Then
					_EditarDescontoBoletoAvulso_cvge_W = TearOff.EditarDescontoBoletoAvulso_cvge
				End If
				Return _EditarDescontoBoletoAvulso_cvge_W
			End Get
		End Property

		Public ReadOnly Property BoletoSomenteComIdxLancado_cvge() As AggregateParameter 
			Get
				If _BoletoSomenteComIdxLancado_cvge_W Is Nothing Then
					_BoletoSomenteComIdxLancado_cvge_W = TearOff.BoletoSomenteComIdxLancado_cvge
				End If
				Return _BoletoSomenteComIdxLancado_cvge_W
			End Get
		End Property

		Public ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As AggregateParameter 
			Get
				If _ExcluirBoletoAoGerarNovo_cvge_W Is Nothing Then
					_ExcluirBoletoAoGerarNovo_cvge_W = TearOff.ExcluirBoletoAoGerarNovo_cvge
				End If
				Return _ExcluirBoletoAoGerarNovo_cvge_W
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As AggregateParameter 
			Get
				If _DiasExpiracaoBoletoVenda_cvge_W Is Nothing Then
					' Each cache field is independent: reading DiasExpiracaoBoletoVenda_cvge fills
					' only its own field and leaves all the others at Nothing.
					_DiasExpiracaoBoletoVenda_cvge_W = TearOff.DiasExpiracaoBoletoVenda_cvge
				End If
				Return _DiasExpiracaoBoletoVenda_cvge_W
			End Get
		End Property

		Public ReadOnly Property TaxaDeBoleto_cvge() As AggregateParameter 
			Get
				If _TaxaDeBoleto_cvge_W Is Nothing Then
					' TearOff is reached through the property, never through _tearOff directly, so
					' this line cannot see an unbuilt tear-off.
					_TaxaDeBoleto_cvge_W = TearOff.TaxaDeBoleto_cvge
				End If
				Return _TaxaDeBoleto_cvge_W
			End Get
		End Property

		Public ReadOnly Property MesAposCorrecaoResiduo_cvge() As AggregateParameter 
			Get
				If _MesAposCorrecaoResiduo_cvge_W Is Nothing Then
					_MesAposCorrecaoResiduo_cvge_W = TearOff.MesAposCorrecaoResiduo_cvge
				End If
				Return _MesAposCorrecaoResiduo_cvge_W
			End Get
		End Property

		Public ReadOnly Property StatusPersonCancelaVenda_cvge() As AggregateParameter 
			Get
				If _StatusPersonCancelaVenda_cvge_W Is Nothing Then
					' Example: reading StatusPersonCancelaVenda_cvge and then
					' OcultarPrecoExtrato_cvge builds the tear-off once, on the first read. After
					' that, each field fills on its own first read.
					_StatusPersonCancelaVenda_cvge_W = TearOff.StatusPersonCancelaVenda_cvge
				End If
				Return _StatusPersonCancelaVenda_cvge_W
			End Get
		End Property

		Public ReadOnly Property OcultarPrecoExtrato_cvge() As AggregateParameter 
			Get
				If _OcultarPrecoExtrato_cvge_W Is Nothing Then
					_OcultarPrecoExtrato_cvge_W = TearOff.OcultarPrecoExtrato_cvge
				End If
				Return _OcultarPrecoExtrato_cvge_W
			End Get
		End Property

		Public ReadOnly Property OcultarTotalExtrato_cvge() As AggregateParameter 
			Get
				If _OcultarTotalExtrato_cvge_W Is Nothing Then
					' These three Ocultar*Extrato getters share one tear-off, but each keeps its
					' own field. Reading OcultarTotalExtrato_cvge does not fill the price or
					' contract fields.
					_OcultarTotalExtrato_cvge_W = TearOff.OcultarTotalExtrato_cvge
				End If
				Return _OcultarTotalExtrato_cvge_W
			End Get
		End Property

		Public ReadOnly Property OcultarContratoExtrato_cvge() As AggregateParameter 
			Get
				If _OcultarContratoExtrato_cvge_W Is Nothing Then
					_OcultarContratoExtrato_cvge_W = TearOff.OcultarContratoExtrato_cvge
				End If
				Return _OcultarContratoExtrato_cvge_W
			End Get
		End Property

		Public ReadOnly Property FreqPadraoVendaRapida_cvge() As AggregateParameter 
			Get
				If _FreqPadraoVendaRapida_cvge_W Is Nothing Then
					_FreqPadraoVendaRapida_cvge_W = TearOff.FreqPadraoVendaRapida_cvge
				End If
				Return _FreqPadraoVendaRapida_cvge_W
			End Get
		End Property

		Public ReadOnly Property MesesAlterarRespTributos_cvge() As AggregateParameter 
			Get
				If _MesesAlterarRespTributos_cvge_W Is Nothing Then
					' If the tear-off returns Nothing for this column, the field stays Nothing.
					' Every later read then repeats the fetch instead of returning a cached value.
					_MesesAlterarRespTributos_cvge_W = TearOff.MesesAlterarRespTributos_cvge
				End If
				Return _MesesAlterarRespTributos_cvge_W
			End Get
		End Property

		Public ReadOnly Property AlcadaAprovRenegociacao_cvge() As AggregateParameter 
			Get
				If _AlcadaAprovRenegociacao_cvge_W Is Nothing Then
					_AlcadaAprovRenegociacao_cvge_W = TearOff.AlcadaAprovRenegociacao_cvge
				End If
				Return _AlcadaAprovRenegociacao_cvge_W
			End Get
		End Property

		Public ReadOnly Property NumeroParcelaManutencao_cvge() As AggregateParameter 
			Get
				If _NumeroParcelaManutencao_cvge_W Is Nothing Then
					' The returned value is whatever the tear-off handed out on the first read.
					' This getter adds no checks or changes of its own.
					_NumeroParcelaManutencao_cvge_W = TearOff.NumeroParcelaManutencao_cvge
				End If
				Return _NumeroParcelaManutencao_cvge_W
			End Get
		End Property

		Public ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As AggregateParameter 
			Get
				If _NaoUtilizarAprovacaoMntVendas_cvge_W Is Nothing Then
					_NaoUtilizarAprovacaoMntVendas_cvge_W = TearOff.NaoUtilizarAprovacaoMntVendas_cvge
				End If
				Return _NaoUtilizarAprovacaoMntVendas_cvge_W
			End Get
		End Property

		Public ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As AggregateParameter 
			Get
				If _PermitirBoletoRenegociadoWeb_cvge_W Is Nothing Then
					' This is the same fetch-once pattern as every aggregate getter in this
					' clause. Adding a column means adding a getter and its Nothing-initialised
					' field together.
					_PermitirBoletoRenegociadoWeb_cvge_W = TearOff.PermitirBoletoRenegociadoWeb_cvge
				End If
				Return _PermitirBoletoRenegociadoWeb_cvge_W
			End Get
		End Property

		''' <summary>
		''' Each backing field starts as Nothing, so the first read of the matching property
		''' triggers the fetch from the tear-off.
		''' </summary>
		Private _CodGrpEmp_cvge_W As AggregateParameter = Nothing
		''' <summary>
		''' Each cache field is named after its property with a leading underscore and a _W suffix.
		''' A getter and its field have to be renamed together, or the getter will read one field
		''' and write another.
		''' </summary>
		Private _ReservarComProposta_cvge_W As AggregateParameter = Nothing
		Private _ConfirmarReservaAluguelComTaxa_cvge_W As AggregateParameter = Nothing
		Private _UmaPropostaPorUnidade_cvge_W As AggregateParameter = Nothing
		Private _VendaEstruturaComissao_cvge_W As AggregateParameter = Nothing
		Private _AlterarComissaoDuranteLanc_cvge_W As AggregateParameter = Nothing
		Private _ReceberParcialParcelaOrigem_cvge_W As AggregateParameter = Nothing
		Private _MntParcelaEmBanco_cvge_W As AggregateParameter = Nothing
		Private _NaoReenviarParcelasEmBanco_cvge_W As AggregateParameter = Nothing
		Private _DiasExpiracaoBoletoProposta_cvge_W As AggregateParameter = Nothing
		Private _NaoMostarParcelaEmBanco_cvge_W As AggregateParameter = Nothing
		Private _EditarDescontoBoletoAvulso_cvge_W As AggregateParameter = Nothing
		Private _BoletoSomenteComIdxLancado_cvge_W As AggregateParameter = Nothing
		Private _ExcluirBoletoAoGerarNovo_cvge_W As AggregateParameter = Nothing
		Private _DiasExpiracaoBoletoVenda_cvge_W As AggregateParameter = Nothing
		Private _TaxaDeBoleto_cvge_W As AggregateParameter = Nothing
		Private _MesAposCorrecaoResiduo_cvge_W As AggregateParameter = Nothing
		Private _StatusPersonCancelaVenda_cvge_W As AggregateParameter = Nothing
		Private _OcultarPrecoExtrato_cvge_W As AggregateParameter = Nothing
		Private _OcultarTotalExtrato_cvge_W As AggregateParameter = Nothing
		Private _OcultarContratoExtrato_cvge_W As AggregateParameter = Nothing
		Private _FreqPadraoVendaRapida_cvge_W As AggregateParameter = Nothing
		Private _MesesAlterarRespTributos_cvge_W As AggregateParameter = Nothing
		Private _AlcadaAprovRenegociacao_cvge_W As AggregateParameter = Nothing
		Private _NumeroParcelaManutencao_cvge_W As AggregateParameter = Nothing
		Private _NaoUtilizarAprovacaoMntVendas_cvge_W As AggregateParameter = Nothing
		Private _PermitirBoletoRenegociadoWeb_cvge_W As AggregateParameter = Nothing
		Private _DescMoraAlteracaoVencBol_cvge_W As AggregateParameter = Nothing
		Private _PorcentDescMulta_cvge_W As AggregateParameter = Nothing
		Private _PorcentDescJuros_cvge_W As AggregateParameter = Nothing
		Private _DiasParaDescAposVencimento_cvge_W As AggregateParameter = Nothing
		Private _DiasCarenciaDescBoletoAvulso_cvge_W As AggregateParameter = Nothing
		Private _ControlarDiasCarenciaDesconto_cvge_W As AggregateParameter = Nothing
		Private _NumCampanhaDesconto_cvge_W As AggregateParameter = Nothing


		''' <summary>
		''' The entity is stored once by the constructor and is not reassigned in this class. The
		''' tear-off built later reaches it through the clause passed to it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing field of TearOff. Reading it through the property guarantees it has been created
		''' before use.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class	

#End Region	

End Class
