' Supplies column descriptors and filter building for the _ConfigVendasGrupoDeEmpresa entity.
' MyFields keeps one Field object per column behind plain get/set properties. WhereClause exposes
' one WhereParameter per column. The first read of such a property asks the shared
' TearOffWhereParameter for a new parameter, which is built with the Equal operand and registered
' on the entity's Query under its QuerySource; the result is then cached, so later reads reuse it.
' WhereClauseReset drops every cached parameter and flushes the query's where parameters, so the
' next read of each column registers a new one.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
	Inherits SqlClientEntity

	Partial Private Class MyFields
		''' <summary>
		''' Each backing field starts as Nothing and its getter returns it unchanged, so a read
		''' before the matching setter runs yields Nothing.
		''' </summary>
		Private _MesesAlterarRespTributos_cvge As Field
		Private _AlcadaAprovRenegociacao_cvge As Field
		Private _NumeroParcelaManutencao_cvge As Field
		Private _NaoUtilizarAprovacaoMntVendas_cvge As Field
		Private _PermitirBoletoRenegociadoWeb_cvge As Field
		Private _DescMoraAlteracaoVencBol_cvge As Field
		Private _PorcentDescMulta_cvge As Field
		Private _PorcentDescJuros_cvge As Field
		Private _DiasParaDescAposVencimento_cvge As Field
		Private _DiasCarenciaDescBoletoAvulso_cvge As Field
		Private _ControlarDiasCarenciaDesconto_cvge As Field
		Private _NumCampanhaDesconto_cvge As Field

		''' <summary>
		''' Meses para alterar Responsabilidades Tributárias é um campo numérico de 4 posições que controla o prazo máximo que o usuário pode alterar uma responsabilidade tributária.[cvge_MesesAlterarRespTributos]
		''' </summary>
		Public Property MesesAlterarRespTributos_cvge As Field
			Get
				Return _MesesAlterarRespTributos_cvge
			End Get
			Set(ByVal value As Field)
				' The setter stores whatever reference it is given without checking it, so
				' assigning Nothing or replacing an existing Field takes effect at once.
				_MesesAlterarRespTributos_cvge = value
			End Set
		End Property

		''' <summary>
		''' AlcadaAprovRenegociacao_cvge
		''' </summary>
		Public Property AlcadaAprovRenegociacao_cvge As Field
			Get
				Return _AlcadaAprovRenegociacao_cvge
			End Get
			Set(ByVal value As Field)
				_AlcadaAprovRenegociacao_cvge = value
			End Set
		End Property

		''' <summary>
		''' This is a pass-through property with the same shape as its neighbours: no validation, no
		''' lazy creation and no notification when the value changes.
		''' </summary>
		Public Property NumeroParcelaManutencao_cvge As Field
			Get
				Return _NumeroParcelaManutencao_cvge
			End Get
			Set(ByVal value As Field)
				_NumeroParcelaManutencao_cvge = value
			End Set
		End Property

		''' <summary>
		''' Permitir operações de manutenção de vendas sem aprovação
		''' </summary>
		Public Property NaoUtilizarAprovacaoMntVendas_cvge As Field
			Get
				Return _NaoUtilizarAprovacaoMntVendas_cvge
			End Get
			Set(ByVal value As Field)
				_NaoUtilizarAprovacaoMntVendas_cvge = value
			End Set
		End Property

		''' <summary>
		''' Setting this Field only stores it. The WhereClause property of the same name gets its
		''' parameter through TearOff, not from here, so assigning this does not add or change any
		''' filter.
		''' </summary>
		Public Property PermitirBoletoRenegociadoWeb_cvge As Field
			Get
				Return _PermitirBoletoRenegociadoWeb_cvge
			End Get
			Set(ByVal value As Field)
				_PermitirBoletoRenegociadoWeb_cvge = value
			End Set
		End Property

		''' <summary>
		''' Padrão para alteração da data de vencimento do boleto avulso.
		''' </summary>
		Public Property DescMoraAlteracaoVencBol_cvge As Field
			Get
				Return _DescMoraAlteracaoVencBol_cvge
			End Get
			Set(ByVal value As Field)
				_DescMoraAlteracaoVencBol_cvge = value
			End Set
		End Property

		''' <summary>
		''' Padrão para o desconto de multa.
		''' </summary>
		Public Property PorcentDescMulta_cvge As Field
			Get
				Return _PorcentDescMulta_cvge
			End Get
			Set(ByVal value As Field)
				_PorcentDescMulta_cvge = value
			End Set
		End Property

		''' <summary>
		''' Padrão para o desconto juros.
		''' </summary>
		Public Property PorcentDescJuros_cvge As Field
			Get
				Return _PorcentDescJuros_cvge
			End Get
			Set(ByVal value As Field)
				_PorcentDescJuros_cvge = value
			End Set
		End Property

		''' <summary>
		''' Like the other properties in MyFields, this holds a Field reference rather than a column
		''' value, and reading it never touches the entity's query.
		''' </summary>
		Public Property DiasParaDescAposVencimento_cvge As Field
			Get
				Return _DiasParaDescAposVencimento_cvge
			End Get
			Set(ByVal value As Field)
				_DiasParaDescAposVencimento_cvge = value
			End Set
		End Property

		''' <summary>
		''' Padrão para dias de carencia do desconto de juros
		''' </summary>
		Public Property DiasCarenciaDescBoletoAvulso_cvge As Field
			Get
				Return _DiasCarenciaDescBoletoAvulso_cvge
			End Get
			Set(ByVal value As Field)
				_DiasCarenciaDescBoletoAvulso_cvge = value
			End Set
		End Property

		''' <summary>
		''' Utiliza configuração padrão de carência de desconto [cvge_ControlarDiasCarenciaDesconto_cvge].
		''' </summary>
		Public Property ControlarDiasCarenciaDesconto_cvge As Field
			Get
				Return _ControlarDiasCarenciaDesconto_cvge
			End Get
			Set(ByVal value As Field)
				_ControlarDiasCarenciaDesconto_cvge = value
			End Set
		End Property

		''' <summary>
		''' NumCampanhaDesconto_cvge
		''' </summary>
		Public Property NumCampanhaDesconto_cvge As Field
			Get
				Return _NumCampanhaDesconto_cvge
			End Get
			Set(ByVal value As Field)
				_NumCampanhaDesconto_cvge = value
			End Set
		End Property
	End Class

	#Region "WhereClause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause
		#Region "Private fields"
		''' <summary>
		''' These fields cache the parameter handed out for each column since the last reset.
		''' Nothing means the column has not been requested yet, and the matching property getter
		''' fills it on first read. This list must stay in step with the one cleared in
		''' WhereClauseReset.
		''' </summary>
		Private _CodGrpEmp_cvge_W As WhereParameter = Nothing
		Private _ReservarComProposta_cvge_W As WhereParameter = Nothing
		Private _ConfirmarReservaAluguelComTaxa_cvge_W As WhereParameter = Nothing
		Private _UmaPropostaPorUnidade_cvge_W As WhereParameter = Nothing
		Private _VendaEstruturaComissao_cvge_W As WhereParameter = Nothing
		Private _AlterarComissaoDuranteLanc_cvge_W As WhereParameter = Nothing
		Private _ReceberParcialParcelaOrigem_cvge_W As WhereParameter = Nothing
		Private _MntParcelaEmBanco_cvge_W As WhereParameter = Nothing
		Private _NaoReenviarParcelasEmBanco_cvge_W As WhereParameter = Nothing
		Private _DiasExpiracaoBoletoProposta_cvge_W As WhereParameter = Nothing
		Private _NaoMostarParcelaEmBanco_cvge_W As WhereParameter = Nothing
		Private _EditarDescontoBoletoAvulso_cvge_W As WhereParameter = Nothing
		Private _BoletoSomenteComIdxLancado_cvge_W As WhereParameter = Nothing
		Private _ExcluirBoletoAoGerarNovo_cvge_W As WhereParameter = Nothing
		Private _DiasExpiracaoBoletoVenda_cvge_W As WhereParameter = Nothing
		Private _TaxaDeBoleto_cvge_W As WhereParameter = Nothing
		Private _MesAposCorrecaoResiduo_cvge_W As WhereParameter = Nothing
		Private _StatusPersonCancelaVenda_cvge_W As WhereParameter = Nothing
		Private _OcultarPrecoExtrato_cvge_W As WhereParameter = Nothing
		Private _OcultarTotalExtrato_cvge_W As WhereParameter = Nothing
		Private _OcultarContratoExtrato_cvge_W As WhereParameter = Nothing
		Private _FreqPadraoVendaRapida_cvge_W As WhereParameter = Nothing
		Private _MesesAlterarRespTributos_cvge_W As WhereParameter = Nothing
		Private _AlcadaAprovRenegociacao_cvge_W As WhereParameter = Nothing
		Private _NumeroParcelaManutencao_cvge_W As WhereParameter = Nothing
		Private _NaoUtilizarAprovacaoMntVendas_cvge_W As WhereParameter = Nothing
		Private _PermitirBoletoRenegociadoWeb_cvge_W As WhereParameter = Nothing
		Private _DescMoraAlteracaoVencBol_cvge_W As WhereParameter = Nothing
		Private _PorcentDescMulta_cvge_W As WhereParameter = Nothing
		Private _PorcentDescJuros_cvge_W As WhereParameter = Nothing
		Private _DiasParaDescAposVencimento_cvge_W As WhereParameter = Nothing
		Private _DiasCarenciaDescBoletoAvulso_cvge_W As WhereParameter = Nothing
		Private _ControlarDiasCarenciaDesconto_cvge_W As WhereParameter = Nothing
		Private _NumCampanhaDesconto_cvge_W As WhereParameter = Nothing
		#End Region

		''' <summary>
		''' This is the entity whose Query collects the where parameters and whose QuerySource they
		''' are registered against. TearOffWhereParameter reaches it through its _clause back
		''' reference.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' The constructor only stores the entity. No parameter is built or registered until one of
		''' the column properties is read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff is created on first use and kept for the life of this WhereClause.
		''' WhereClauseReset does not clear it, and it holds no state besides the back reference to
		''' this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read goes through TearOff, which builds and registers a new parameter. The
		''' result is cached, so later reads return the same object and add no further condition.
		''' For example, reading CodGrpEmp_cvge twice registers one parameter, while reading
		''' TearOff.CodGrpEmp_cvge twice registers two. Every column property below follows this
		''' pattern.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_cvge() As WhereParameter
			Get
				If _CodGrpEmp_cvge_W Is Nothing Then
					' This assignment has a side effect: the parameter is added to the entity's
					' query here, before the caller has set anything on it.
					_CodGrpEmp_cvge_W = TearOff.CodGrpEmp_cvge
				End If
				Return _CodGrpEmp_cvge_W
			End Get
		End Property

		Public ReadOnly Property ReservarComProposta_cvge() As WhereParameter
			Get
				If _ReservarComProposta_cvge_W Is Nothing Then
					_ReservarComProposta_cvge_W = TearOff.ReservarComProposta_cvge
				End If
				Return _ReservarComProposta_cvge_W
			End Get
		End Property

		Public ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As WhereParameter
			Get
				If _ConfirmarReservaAluguelComTaxa_cvge_W Is Nothing Then
					_ConfirmarReservaAluguelComTaxa_cvge_W = TearOff.ConfirmarReservaAluguelComTaxa_cvge
				End If
				Return _ConfirmarReservaAluguelComTaxa_cvge_W
			End Get
		End Property

		Public ReadOnly Property UmaPropostaPorUnidade_cvge() As WhereParameter
			Get
				If _UmaPropostaPorUnidade_cvge_W Is Nothing Then
					_UmaPropostaPorUnidade_cvge_W = TearOff.UmaPropostaPorUnidade_cvge
				End If
				Return _UmaPropostaPorUnidade_cvge_W
			End Get
		End Property

		Public ReadOnly Property VendaEstruturaComissao_cvge() As WhereParameter
			Get
				If _VendaEstruturaComissao_cvge_W Is Nothing Then
					_VendaEstruturaComissao_cvge_W = TearOff.VendaEstruturaComissao_cvge
				End If
				Return _VendaEstruturaComissao_cvge_W
			End Get
		End Property

		Public ReadOnly Property AlterarComissaoDuranteLanc_cvge() As WhereParameter
			Get
				If _AlterarComissaoDuranteLanc_cvge_W Is Nothing Then
					_AlterarComissaoDuranteLanc_cvge_W = TearOff.AlterarComissaoDuranteLanc_cvge
				End If
				Return _AlterarComissaoDuranteLanc_cvge_W
			End Get
		End Property

		Public ReadOnly Property ReceberParcialParcelaOrigem_cvge() As WhereParameter
			Get
				If _ReceberParcialParcelaOrigem_cvge_W Is Nothing Then
					_ReceberParcialParcelaOrigem_cvge_W = TearOff.ReceberParcialParcelaOrigem_cvge
				End If
				Return _ReceberParcialParcelaOrigem_cvge_W
			End Get
		End Property

		Public ReadOnly Property MntParcelaEmBanco_cvge() As WhereParameter
			Get
				If _MntParcelaEmBanco_cvge_W Is Nothing Then
					_MntParcelaEmBanco_cvge_W = TearOff.MntParcelaEmBanco_cvge
				End If
				Return _MntParcelaEmBanco_cvge_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern. The caller receives the same object that TearOff passed to
		''' AddWhereParemeter.
		''' </summary>
		Public ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As WhereParameter
			Get
				If _NaoReenviarParcelasEmBanco_cvge_W Is Nothing Then
					_NaoReenviarParcelasEmBanco_cvge_W = TearOff.NaoReenviarParcelasEmBanco_cvge
				End If
				Return _NaoReenviarParcelasEmBanco_cvge_W
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoBoletoProposta_cvge() As WhereParameter
			Get
				If _DiasExpiracaoBoletoProposta_cvge_W Is Nothing Then
					_DiasExpiracaoBoletoProposta_cvge_W = TearOff.DiasExpiracaoBoletoProposta_cvge
				End If
				Return _DiasExpiracaoBoletoProposta_cvge_W
			End Get
		End Property

		Public ReadOnly Property NaoMostarParcelaEmBanco_cvge() As WhereParameter
			Get
				If _NaoMostarParcelaEmBanco_cvge_W Is Nothing Then
					_NaoMostarParcelaEmBanco_cvge_W = TearOff.NaoMostarParcelaEmBanco_cvge
				End If
				Return _NaoMostarParcelaEmBanco_cvge_W
			End Get
		End Property

		Public ReadOnly Property EditarDescontoBoletoAvulso_cvge() As WhereParameter
			Get
				If _EditarDescontoBoletoAvulso_cvge_W Is Nothing Then
					_EditarDescontoBoletoAvulso_cvge_W = TearOff.EditarDescontoBoletoAvulso_cvge
				End If
				Return _EditarDescontoBoletoAvulso_cvge_W
			End Get
		End Property

		Public ReadOnly Property BoletoSomenteComIdxLancado_cvge() As WhereParameter
			Get
				If _BoletoSomenteComIdxLancado_cvge_W Is Nothing Then
					_BoletoSomenteComIdxLancado_cvge_W = TearOff.BoletoSomenteComIdxLancado_cvge
				End If
				Return _BoletoSomenteComIdxLancado_cvge_W
			End Get
		End Property

		Public ReadOnly Property ExcluirBoletoAoGerarNovo_cvge() As WhereParameter
			Get
				If _ExcluirBoletoAoGerarNovo_cvge_W Is Nothing Then
					_ExcluirBoletoAoGerarNovo_cvge_W = TearOff.ExcluirBoletoAoGerarNovo_cvge
				End If
				Return _ExcluirBoletoAoGerarNovo_cvge_W
			End Get
		End Property

		Public ReadOnly Property DiasExpiracaoBoletoVenda_cvge() As WhereParameter
			Get
				If _DiasExpiracaoBoletoVenda_cvge_W Is Nothing Then
					_DiasExpiracaoBoletoVenda_cvge_W = TearOff.DiasExpiracaoBoletoVenda_cvge
				End If
				Return _DiasExpiracaoBoletoVenda_cvge_W
			End Get
		End Property

		Public ReadOnly Property TaxaDeBoleto_cvge() As WhereParameter
			Get
				If _TaxaDeBoleto_cvge_W Is Nothing Then
					_TaxaDeBoleto_cvge_W = TearOff.TaxaDeBoleto_cvge
				End If
				Return _TaxaDeBoleto_cvge_W
			End Get
		End Property

		Public ReadOnly Property MesAposCorrecaoResiduo_cvge() As WhereParameter
			Get
				If _MesAposCorrecaoResiduo_cvge_W Is Nothing Then
					_MesAposCorrecaoResiduo_cvge_W = TearOff.MesAposCorrecaoResiduo_cvge
				End If
				Return _MesAposCorrecaoResiduo_cvge_W
			End Get
		End Property

		Public ReadOnly Property StatusPersonCancelaVenda_cvge() As WhereParameter
			Get
				If _StatusPersonCancelaVenda_cvge_W Is Nothing Then
					_StatusPersonCancelaVenda_cvge_W = TearOff.StatusPersonCancelaVenda_cvge
				End If
				Return _StatusPersonCancelaVenda_cvge_W
			End Get
		End Property

		Public ReadOnly Property OcultarPrecoExtrato_cvge() As WhereParameter
			Get
				If _OcultarPrecoExtrato_cvge_W Is Nothing Then
					_OcultarPrecoExtrato_cvge_W = TearOff.OcultarPrecoExtrato_cvge
				End If
				Return _OcultarPrecoExtrato_cvge_W
			End Get
		End Property

		Public ReadOnly Property OcultarTotalExtrato_cvge() As WhereParameter
			Get
				If _OcultarTotalExtrato_cvge_W Is Nothing Then
					_OcultarTotalExtrato_cvge_W = TearOff.OcultarTotalExtrato_cvge
				End If
				Return _OcultarTotalExtrato_cvge_W
			End Get
		End Property

		Public ReadOnly Property OcultarContratoExtrato_cvge() As WhereParameter
			Get
				If _OcultarContratoExtrato_cvge_W Is Nothing Then
					_OcultarContratoExtrato_cvge_W = TearOff.OcultarContratoExtrato_cvge
				End If
				Return _OcultarContratoExtrato_cvge_W
			End Get
		End Property

		Public ReadOnly Property FreqPadraoVendaRapida_cvge() As WhereParameter
			Get
				If _FreqPadraoVendaRapida_cvge_W Is Nothing Then
					_FreqPadraoVendaRapida_cvge_W = TearOff.FreqPadraoVendaRapida_cvge
				End If
				Return _FreqPadraoVendaRapida_cvge_W
			End Get
		End Property

		Public ReadOnly Property MesesAlterarRespTributos_cvge() As WhereParameter
			Get
				If _MesesAlterarRespTributos_cvge_W Is Nothing Then
					_MesesAlterarRespTributos_cvge_W = TearOff.MesesAlterarRespTributos_cvge
				End If
				Return _MesesAlterarRespTributos_cvge_W
			End Get
		End Property

		Public ReadOnly Property AlcadaAprovRenegociacao_cvge() As WhereParameter
			Get
				If _AlcadaAprovRenegociacao_cvge_W Is Nothing Then
					_AlcadaAprovRenegociacao_cvge_W = TearOff.AlcadaAprovRenegociacao_cvge
				End If
				Return _AlcadaAprovRenegociacao_cvge_W
			End Get
		End Property

		Public ReadOnly Property NumeroParcelaManutencao_cvge() As WhereParameter
			Get
				If _NumeroParcelaManutencao_cvge_W Is Nothing Then
					_NumeroParcelaManutencao_cvge_W = TearOff.NumeroParcelaManutencao_cvge
				End If
				Return _NumeroParcelaManutencao_cvge_W
			End Get
		End Property

		Public ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As WhereParameter
			Get
				If _NaoUtilizarAprovacaoMntVendas_cvge_W Is Nothing Then
					_NaoUtilizarAprovacaoMntVendas_cvge_W = TearOff.NaoUtilizarAprovacaoMntVendas_cvge
				End If
				Return _NaoUtilizarAprovacaoMntVendas_cvge_W
			End Get
		End Property

		Public ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As WhereParameter
			Get
				If _PermitirBoletoRenegociadoWeb_cvge_W Is Nothing Then
					_PermitirBoletoRenegociadoWeb_cvge_W = TearOff.PermitirBoletoRenegociadoWeb_cvge
				End If
				Return _PermitirBoletoRenegociadoWeb_cvge_W
			End Get
		End Property

		Public ReadOnly Property DescMoraAlteracaoVencBol_cvge() As WhereParameter
			Get
				If _DescMoraAlteracaoVencBol_cvge_W Is Nothing Then
					_DescMoraAlteracaoVencBol_cvge_W = TearOff.DescMoraAlteracaoVencBol_cvge
				End If
				Return _DescMoraAlteracaoVencBol_cvge_W
			End Get
		End Property

		''' <summary>
		''' The cache belongs to one WhereClause instance. Two WhereClause objects built on the same
		''' entity therefore each register their own parameter for this column on first read.
		''' </summary>
		Public ReadOnly Property PorcentDescMulta_cvge() As WhereParameter
			Get
				If _PorcentDescMulta_cvge_W Is Nothing Then
					_PorcentDescMulta_cvge_W = TearOff.PorcentDescMulta_cvge
				End If
				Return _PorcentDescMulta_cvge_W
			End Get
		End Property

		Public ReadOnly Property PorcentDescJuros_cvge() As WhereParameter
			Get
				If _PorcentDescJuros_cvge_W Is Nothing Then
					_PorcentDescJuros_cvge_W = TearOff.PorcentDescJuros_cvge
				End If
				Return _PorcentDescJuros_cvge_W
			End Get
		End Property

		Public ReadOnly Property DiasParaDescAposVencimento_cvge() As WhereParameter
			Get
				If _DiasParaDescAposVencimento_cvge_W Is Nothing Then
					_DiasParaDescAposVencimento_cvge_W = TearOff.DiasParaDescAposVencimento_cvge
				End If
				Return _DiasParaDescAposVencimento_cvge_W
			End Get
		End Property

		Public ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As WhereParameter
			Get
				If _DiasCarenciaDescBoletoAvulso_cvge_W Is Nothing Then
					_DiasCarenciaDescBoletoAvulso_cvge_W = TearOff.DiasCarenciaDescBoletoAvulso_cvge
				End If
				Return _DiasCarenciaDescBoletoAvulso_cvge_W
			End Get
		End Property

		Public ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As WhereParameter
			Get
				If _ControlarDiasCarenciaDesconto_cvge_W Is Nothing Then
					_ControlarDiasCarenciaDesconto_cvge_W = TearOff.ControlarDiasCarenciaDesconto_cvge
				End If
				Return _ControlarDiasCarenciaDesconto_cvge_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached column. A new column needs a backing field above, a property
		''' shaped like this one and a line in WhereClauseReset. Without that line, a reset would
		''' leave the new column's old parameter cached.
		''' </summary>
		Public ReadOnly Property NumCampanhaDesconto_cvge() As WhereParameter
			Get
				If _NumCampanhaDesconto_cvge_W Is Nothing Then
					_NumCampanhaDesconto_cvge_W = TearOff.NumCampanhaDesconto_cvge
				End If
				Return _NumCampanhaDesconto_cvge_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter, then asks the entity's query to flush its where
		''' parameters. Clearing the caches makes the next read of each property go through TearOff
		''' and register a fresh parameter. A cache left set would keep returning the object from
		''' before the reset without registering it again. Example: read PorcentDescMulta_cvge, call
		''' this method, then read it again; the second read returns a new object and makes a second
		''' AddWhereParemeter call.
		''' </summary>
		Public Sub WhereClauseReset()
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
			' The flush is called on the Query of the same entity that every property here
			' registers against.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter
			''' <summary>
			''' This is a back reference to the owning clause. The getters use it only to reach
			''' _clause._entity, a private member of WhereClause that this nested class can read.
			''' </summary>
			Private _clause as WhereClause
			''' <summary>
			''' WhereClause.TearOff passes itself here.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' This property is not cached. Each read builds a new WhereParameter for the column,
			''' with its value taken from Parameters.CodGrpEmp_cvge and the Equal operand, registers
			''' it on the entity's Query against the entity's QuerySource, and returns it. Reading
			''' it twice therefore adds two conditions on the same column, which the caching
			''' WhereClause property avoids.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_cvge() As WhereParameter
				Get
					' Each property here pairs a column name string with the Parameters member of
					' the same name. A new property follows the same pairing.
					Dim where As WhereParameter = New WhereParameter("CodGrpEmp_cvge", Parameters.CodGrpEmp_cvge, WhereParameter.Operand.Equal)
					' Registration happens inside a property getter. Any read, including one from
					' a debugger watch or a property inspector, therefore adds a condition to the
					' query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReservarComProposta_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReservarComProposta_cvge", Parameters.ReservarComProposta_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConfirmarReservaAluguelComTaxa_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ConfirmarReservaAluguelComTaxa_cvge", Parameters.ConfirmarReservaAluguelComTaxa_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UmaPropostaPorUnidade_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UmaPropostaPorUnidade_cvge", Parameters.UmaPropostaPorUnidade_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' These are the same build-and-register steps as the properties above, differing only
			''' in the column name and the Parameters member.
			''' </summary>
			Public ReadOnly Property VendaEstruturaComissao_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VendaEstruturaComissao_cvge", Parameters.VendaEstruturaComissao_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlterarComissaoDuranteLanc_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AlterarComissaoDuranteLanc_cvge", Parameters.AlterarComissaoDuranteLanc_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReceberParcialParcelaOrigem_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReceberParcialParcelaOrigem_cvge", Parameters.ReceberParcialParcelaOrigem_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MntParcelaEmBanco_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("MntParcelaEmBanco_cvge", Parameters.MntParcelaEmBanco_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The operand is fixed at Equal when each parameter is built here, and none of these
			''' getters takes any other operand.
			''' </summary>
			Public ReadOnly Property NaoReenviarParcelasEmBanco_cvge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NaoReenviarParcelasEmBanco_cvge", Parameters.NaoReenviarParcelasEmBanco_cvge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

		End Class
		#End Region	

	End Class

	#End Region	

End Class
