' Adds XmlSerializer "Specified" flags, counting and lookup helpers, and conversions of the status
' lists to and from a dash-delimited string to the Venda partial class. For a member Foo,
' XmlSerializer reads a public Boolean FooSpecified to decide whether to write Foo, so each flag
' below sets when its element appears in the output. Some flags test content, some are fixed
' False, and some depend on the sale type. The Prepara… functions build the text that the Carrega…
' subs parse back into the StatusCobranca and StatusEscritura lists.
Option Explicit On
Option Strict Off

Imports System.Xml.Serialization
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Fianca
Imports Talledex.UAU.Vendas.Enumeradores

Namespace ObjetosDeNegocio.Venda
   Partial Class Venda

      ''' <summary>
      ''' Backing field for ConfiguracoesRecebiveis; it stays Nothing until the setter is called.
      ''' </summary>
      Private _ConfiguracoesRecebiveis As VendasConfRecebiveis
      Private _Historico As HistoricoDaVenda
      ''' <summary>
      ''' Read only by TributacaoRetSpecified; as a Boolean field its default is False.
      ''' </summary>
      Private _TributacaoRetSpecified As Boolean

      ' Agrega os objetos a seguir na venda
      <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
      Public Property ConfiguracoesRecebiveis As VendasConfRecebiveis
         Get
            Return _ConfiguracoesRecebiveis
         End Get
         Set(value As VendasConfRecebiveis)
            _ConfiguracoesRecebiveis = value
         End Set
      End Property


      ''' <summary>
      ''' Historico is written as an unqualified element, but only when HistoricoSpecified is True.
      ''' </summary>
      <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
      Public Property Historico As HistoricoDaVenda
         Get
            Return _Historico
         End Get
         Set(value As HistoricoDaVenda)
            _Historico = value
         End Set
      End Property

      ''' <summary>
      ''' XmlIgnore keeps the flag itself out of the XML. CapProvisaoCurtoBaixa is written only when
      ''' it is neither Nothing nor an empty string.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property CapProvisaoCurtoBaixaSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(CapProvisaoCurtoBaixa)
         End Get
      End Property

      ''' <summary>
      ''' A constant False means OrigemImportacao is never written during serialization, whatever
      ''' its value.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property OrigemImportacaoSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property CapProvisaoLongoBaixaSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(CapProvisaoLongoBaixa)
         End Get
      End Property

      ''' <summary>
      ''' An empty StatusEscritura list suppresses the element. The list must not be Nothing,
      ''' because Count is read directly.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property StatusEscrituraSpecified() As Boolean
         Get
            Return StatusEscritura.Count > 0
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property StatusCobrancaSpecified() As Boolean
         Get
            Return StatusCobranca.Count > 0
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property HistoricoLancamentoContabilVendaSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(HistoricoLancamentoContabilVenda)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property HistoricoLancamentoContabilParcelaSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(HistoricoLancamentoContabilParcela)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property HistoricoLancamentoContabilJurosCorrecaoSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(HistoricoLancamentoContabilJurosCorrecao)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property HistoricoLancamentoBaixaProvisaoSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(HistoricoLancamentoBaixaProvisao)
         End Get
      End Property

      ''' <summary>
      ''' The three DadosDaFianca strings are flagged independently, so any subset of them can
      ''' appear.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property DadosDaFianca1Specified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(DadosDaFianca1)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DadosDaFianca2Specified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(DadosDaFianca2)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DadosDaFianca3Specified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(DadosDaFianca3)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property CpfCnpjVendedorSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(CpfCnpjVendedor)

         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ApoliceSeguroIncendioSpecified() As Boolean
         Get
            Return Not String.IsNullOrEmpty(ApoliceSeguroIncendio)
         End Get
      End Property

      ''' <summary>
      ''' Inconsistencias, ValorTotalImposto and ValorTotalComissao are all fixed False and are
      ''' never serialized.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property InconsistenciasSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ValorTotalImpostoSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ValorTotalComissaoSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      ''' <summary>
      ''' Collection flags here and below (Comentarios, PlanosIndexadores, Seguros, Comissoes,
      ''' Fiancas, Impostos, Parcelas) emit only non-empty lists. Each list must already exist.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property ComentariosSpecified() As Boolean
         Get
            Return Comentarios.Count > 0
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property PlanosIndexadoresSpecified() As Boolean
         Get
            Return PlanosIndexadores.Count > 0
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property SegurosSpecified() As Boolean
         Get
            Return Seguros.Count > 0
         End Get
      End Property

      ''' <summary>
      ''' Presence depends on the sale type rather than on the AluguelShopping data itself, so that
      ''' data is written only for shopping-rental sales.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property AluguelShoppingSpecified() As Boolean
         Get
            Return TipoDeVenda = TipoDeVenda.AluguelShopping
         End Get
      End Property

      ''' <summary>
      ''' A FinanciamentoImobiliario object that has no DataAssinatura is omitted as if it were
      ''' Nothing.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property FinanciamentoImobiliarioSpecified() As Boolean
         Get
            If Not (FinanciamentoImobiliario Is Nothing) Then
               Return FinanciamentoImobiliario.DataAssinatura.HasValue
            End If
            Return False
         End Get
      End Property

      ''' <summary>
      ''' All three keys must be filled in. For example, Empresa 1, Obra "" and Numero 5 gives
      ''' False, so a partially identified linked sale is not written.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property VendaVinculadaSpecified() As Boolean
         Get
            Return Not VendaVinculada Is Nothing AndAlso (VendaVinculada.Empresa > 0 AndAlso Not String.IsNullOrEmpty(VendaVinculada.Obra) AndAlso VendaVinculada.Numero > 0)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ComissoesSpecified() As Boolean
         Get
            Return Comissoes.Count > 0
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property FiancasSpecified() As Boolean
         Get
            Return Fiancas.Count > 0
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ImpostosSpecified() As Boolean
         Get
            Return Impostos.Count > 0
         End Get
      End Property

      ''' <summary>
      ''' Nullable dates here and below are written only when HasValue is True.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property DataDaVendaSpecified() As Boolean
         Get
            Return DataDaVenda.HasValue
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DataBaseResiduoSpecified() As Boolean
         Get
            Return DataBaseResiduo.HasValue
         End Get
      End Property

      ''' <summary>
      ''' DataCessaoDeDireito is never serialized.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property DataCessaoDeDireitoSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DataCancelamentoSpecified() As Boolean
         Get
            Return DataCancelamento.HasValue
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DataDeCadastroSpecified() As Boolean
         Get
            Return DataDeCadastro.HasValue
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DataInicioContratoSpecified() As Boolean
         Get
            Return DataInicioContrato.HasValue
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DataFimContratoSpecified() As Boolean
         Get
            Return DataFimContrato.HasValue
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DataDaFiancaSpecified() As Boolean
         Get
            Return DataDaFianca.HasValue
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property DataVencimentoSeguroIncendioSpecified() As Boolean
         Get
            Return DataVencimentoSeguroIncendio.HasValue
         End Get
      End Property

      ''' <summary>
      ''' ValorTotal, ContratoDeMedicao, Parametros and ObraFiscal all return a fixed False.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property ValorTotalSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ContratoDeMedicaoSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ParametrosSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ParcelasSpecified() As Boolean
         Get
            Return Parcelas.Count > 0
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property ObraFiscalSpecified() As Boolean
         Get
            Return False
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property CodigoDeDivulgacaoSpecified() As Boolean
         Get
            Return CodigoDeDivulgacao.HasValue
         End Get
      End Property

      ''' <summary>
      ''' A missing value and a value for which Equals(0) is True both count as not specified. With
      ''' an Integer 0, the code is therefore omitted.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property CodigoFinalidadeSpecified() As Boolean
         Get
            If CodigoFinalidade.HasValue Then
               Return Not CodigoFinalidade.Equals(0)
            Else
               Return False
            End If
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property CodigoUltimaManutencaoSpecified() As Boolean
         Get
            If CodigoUltimaManutencao.HasValue Then
               Return Not CodigoUltimaManutencao.Equals(0)
            Else
               Return False
            End If
         End Get
      End Property

      ''' <summary>
      ''' Assigning to the property name sets the getter's return value; this is equivalent to
      ''' Return.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property TributadoPeloRetSpecified() As Boolean
         Get
            TributadoPeloRetSpecified = Not String.IsNullOrEmpty(TributadoPeloRet)
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property TributacaoRetSpecified() As Boolean
         Get
            Return _TributacaoRetSpecified
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property CodigoServicoSpecified() As Boolean
         Get
            If CodigoServico.HasValue Then
               Return Not CodigoServico.Equals(0)
            Else
               Return False
            End If
         End Get
      End Property

      <XmlIgnore()>
      Public ReadOnly Property UtilizarDescontoUltimaParcelaSpecified() As Boolean
         Get
            UtilizarDescontoUltimaParcelaSpecified = Not String.IsNullOrEmpty(UtilizarDescontoUltimaParcela)
         End Get
      End Property

      ''' <summary>
      ''' When Historico is Nothing, the ?. yields Nothing, and If treats a Nothing condition as
      ''' False. NumNovaVenda equal to 0 also gives False.
      ''' </summary>
      <XmlIgnore()>
      Public ReadOnly Property HistoricoSpecified() As Boolean
         Get
            Return If(Historico?.NumNovaVenda > 0, True, False)
         End Get
      End Property

      ''' <summary>
      ''' Counts installments whose ParcelaRecebida equals the given SimNao value. For example,
      ''' passing Sim counts received installments and Nao counts open ones.
      ''' </summary>
      Public Function QuantidadeDeParcelasPorStatusDeRecebimento(ByVal statusRecebimento As SimNao) As Integer
         Return (From parcela In Parcelas Where parcela.ParcelaRecebida = statusRecebimento Select parcela).ToList.Count
      End Function

      Public Function QuantidadeClientesParaEmitirBoleto() As Integer
         Return (From Cliente In Clientes Where Cliente.EmitirBoleto = SimNao.Sim Select Cliente).Count
      End Function

      ''' <summary>
      ''' The titular test is TipoDeCliente = 0; ClientesTitulares uses the same filter, so both
      ''' must change together.
      ''' </summary>
      Public Function QuantidadeClientesTitulares() As Integer
         Return (From Cliente In Clientes Where Cliente.TipoDeCliente = 0 Select Cliente).Count
      End Function

      ''' <summary>
      ''' Counts clients with Principal = 1. More than one can match, and ClientePrincipal relies on
      ''' that order.
      ''' </summary>
      Public Function QuantidadeClientesPrincipal() As Integer
         Return (From Cliente In Clientes Where Cliente.Principal = 1 Select Cliente).Count
      End Function

      ''' <summary>
      ''' Returns a new list built from Clientes on each call, so changes to the returned list do
      ''' not affect Clientes.
      ''' </summary>
      Public Function ClientesTitulares() As List(Of ClienteDaVenda)
         Dim ClientesTitular As New List(Of ClienteDaVenda)
         Return (From Cliente In Clientes Where Cliente.TipoDeCliente = 0 Select Cliente).ToList()
      End Function

      ''' <summary>
      ''' Collects the CodigoCliente of every principal client and returns the first in Clientes
      ''' order, or 0 when there is none. With Option Strict Off, the Object result is indexed
      ''' late-bound.
      ''' </summary>
      Public Function ClientePrincipal() As Integer
         Dim codigoCliente As Object = (From cliente In Clientes Where cliente.Principal = 1 Select codigo = cliente.CodigoCliente).ToList
         Return If(codigoCliente.Count <= 0, 0, codigoCliente(0))
      End Function


      ''' <summary>
      ''' Builds a string with dashes on both sides. For example, {2, 5} becomes "-2-5-", and an
      ''' empty list becomes String.Empty. CarregaListaDeStatusDeCobranca parses this form back.
      ''' </summary>
      Public Function PreparaStatusDeCobrancaParaGravacao() As String
         Try
            Dim listaDeStatusDeCobrancaParaGravacao As String = String.Empty

            For Each StatusCob As Integer In StatusCobranca
               listaDeStatusDeCobrancaParaGravacao += "-" & StatusCob
            Next
            If Not String.IsNullOrEmpty(listaDeStatusDeCobrancaParaGravacao) Then
               listaDeStatusDeCobrancaParaGravacao += "-"
            End If
            Return listaDeStatusDeCobrancaParaGravacao
         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Same encoding as the cobrança version, applied to StatusEscritura. For example, {7}
      ''' becomes "-7-".
      ''' </summary>
      Public Function PreparaStatusDaEscrituraParaGravacao() As String
         Try
            Dim listaDeStatusDaEscriturasParaGravacao As String = String.Empty

            For Each StatusEsc As Integer In Me.StatusEscritura
               listaDeStatusDaEscriturasParaGravacao += "-" & StatusEsc
            Next
            If Not String.IsNullOrEmpty(listaDeStatusDaEscriturasParaGravacao) Then
               listaDeStatusDaEscriturasParaGravacao += "-"
            End If
            Return listaDeStatusDaEscriturasParaGravacao
         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Has side effects: a zero Empresa or Numero is permanently set to 1 before use.
      ''' DataDaVenda.Value throws when the date is empty, so a sale date is a precondition.
      ''' </summary>
      Public Function Validador() As String
         Try
            If Empresa.Equals(0) Then Empresa = 1
            If Numero.Equals(0) Then Numero = 1
            Dim Dt1 As Date = #11/18/1979#
            ' Dt2 defaults to the sale date and is replaced below only when the sale precedes the
            ' fixed reference date Dt1.
            Dim Dt2 As Date = Me.DataDaVenda.Value

            If Me.DataDaVenda < Dt1 Then
               Dt2 = #11/19/1979#
            End If
            ' The formula is Dias360(Dt1, Dt2, 0) × (1 + Empresa/100)^(1/Numero), using floating
            ' division. For example, with Empresa 1 and Numero 2 the factor is √1.01 ≈ 1.00499, so
            ' a Dias360 result of 100 gives about 100.499. ToString uses the current culture.
            Dim Retorno As String = (Talledex.UAU.Vendas.Utilitarios.Funcoes.Dias360(Dt1, Dt2, 0) * (1 + Me.Empresa / 100) ^ (1 / Me.Numero)).ToString()

            Return Retorno

         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Copies the sale date into every installment, and also into each receipt of installments
      ''' that have receipts. Each Recebimentos list must exist, because Count is read.
      ''' </summary>
      Public Sub SetarDataDaVendaNaDataCadastroParcela()
         ' The second test rejects the default Date value (Date.MinValue), so an unset date leaves
         ' installments untouched.
         If Me.DataDaVenda IsNot Nothing AndAlso Not Me.DataDaVenda.Value = Nothing Then
            If Me.Parcelas IsNot Nothing AndAlso Me.Parcelas.Count > 0 Then
               ' The first pass handles installments without receipts, and the second pass handles
               ' those with receipts. Together the two passes cover every installment.
               For Each parcela As Parcela In Me.Parcelas.Where(Function(f) f.Recebimentos.Count = 0)
                  parcela.DataCadastro = Me.DataDaVenda
               Next

               '-- Preenche Data de Cadastro nos recebimentos para as parcelas com recebimentos
               For Each parcela As Parcela In Me.Parcelas.Where(Function(f) f.Recebimentos.Count > 0)
                  parcela.DataCadastro = Me.DataDaVenda
                  For Each recebimento In parcela.Recebimentos
                     recebimento.DataCadastro = Me.DataDaVenda
                  Next
               Next
            End If
         End If
      End Sub

      ''' <summary>
      ''' Inverse of PreparaStatusDeCobrancaParaGravacao: "-2-5-" splits into "", "2", "5", "". The
      ''' empty and non-numeric pieces are skipped, so only 2 and 5 are added.
      ''' </summary>
      Public Sub CarregaListaDeStatusDeCobranca(ByVal listaDeStatusDeCobranca As String)
         Try
            If String.IsNullOrEmpty(listaDeStatusDeCobranca) Then
               Exit Sub
            End If
            Dim ArrayDeStatus As String() = listaDeStatusDeCobranca.Split(CChar("-"))
            If ArrayDeStatus.Length > 0 Then
               For i = 0 To ArrayDeStatus.Length - 1
                  If Not String.IsNullOrEmpty(ArrayDeStatus(i)) AndAlso IsNumeric(ArrayDeStatus(i)) Then
                     ' Values are appended to the existing StatusCobranca without clearing it
                     ' first. Loading the same string twice therefore duplicates every entry.
                     StatusCobranca.Add(Convert.ToInt32(ArrayDeStatus(i)))
                  End If
               Next
            End If
         Catch ex As Exception
            Throw
         End Try

      End Sub

      ''' <summary>
      ''' Same parsing as CarregaListaDeStatusDeCobranca, but it fills StatusEscritura. A Nothing or
      ''' empty argument leaves the list unchanged.
      ''' </summary>
      Public Sub CarregaListaDeStatusDaEscritura(ByVal listaDeStatusDaEscritura As String)

         Try
            If String.IsNullOrEmpty(listaDeStatusDaEscritura) Then
               Exit Sub
            End If
            Dim ArrayDeStatus As String() = listaDeStatusDaEscritura.Split(CChar("-"))
            If ArrayDeStatus.Length > 0 Then
               For i = 0 To ArrayDeStatus.Length - 1
                  If Not String.IsNullOrEmpty(ArrayDeStatus(i)) AndAlso IsNumeric(ArrayDeStatus(i)) Then
                     ' Appends to the current StatusEscritura contents, so this should be called
                     ' on a list that has not yet been loaded.
                     StatusEscritura.Add(Convert.ToInt32(ArrayDeStatus(i)))
                  End If
               Next
            End If
         Catch ex As Exception
            Throw
         End Try

      End Sub


   End Class
End Namespace
