' Supplies grid tooltip texts keyed by a screen identifier and a column caption, and exposes them
' to COM callers through GetTooltipMessage. On the first call, the instance fills a
' case-insensitive dictionary once under a lock. The dictionary gets fixed texts for contract,
' measurement, discount, delivery, synchronization, price-list and addendum screens, plus
' purchase-requisition price texts built from configuration values read at that moment. A lookup
' trims both parts and joins them as "tela|coluna". It tries an exact match, then a prefix rule
' for one screen, and returns an empty string when nothing matches.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic

''' <summary>
''' GetTooltipMessage is the only public member, so it is the whole COM surface; every other member
''' is private.
''' </summary>
<ComClass()> _
        Public Class ToolTips

    ''' <summary>
    ''' These are the screen identifiers that callers pass as origem. They are trimmed and compared
    ''' without regard to case, so "FRMCONTRATO-TABCONT-3" finds the same entries as this value.
    ''' </summary>
    Private Const TelaContratoFatDireto As String = "frmContrato-tabCont-3"
    Private Const TelaManutContratoFatDireto As String = "frmMntContrato-TabAdiantamentos"
    Private Const TelaMedicaoFatDireto As String = "frmMedicao-tabMed-6"
    Private Const TelaManutMedicaoFatDiretoPorItem As String = "frmMntMedicao-tabMed-4"
    Private Const TelaManutMedicaoFatDireto As String = "frmMntMedicao-tabMed-2"
    Private Const TelaManutMedicaoDesconto As String = "frmMntMedicao-tabMed-3"
    Private Const TelaManutDescontoProc As String = "FrmAcrescDesc-Tab"
    Private Const TelaAcompEntrega As String = "FrmAcompEntreg-TabInsObra"
    Private Const TelaSincronizacaoOrcPlan As String = "ucSincronizacaoOrcaPlan-tabDetalhes"
    Private Const TelaSincronizacaoOrcPlanTabPlan As String = "ucSincronizacaoOrcaPlan-TabPlanejamento"
    Private Const TelaListaPrecoReferencia As String = "FrmListaReferencia-TabItensListasForn"
    ''' <summary>
    ''' ResolvePrefixTooltip matches this value as a prefix of origem, not only as an exact key.
    ''' </summary>
    Private Const TelaAssistentePagamento As String = "FrmWizSi"
    Private Const TelaContratoSaldoReajustado As String = "frmContrato-tabCont-0"
    Private Const TelaRequisicaoCompraItemMaterial As String = "FrmPedidos-Tabela"
    Private Const TelaRequisicaoCompraItemServico As String = "FrmPedidos-TabServ"
    Private Const TelaContratoTabAditivo As String = "frmContrato-tabAditivo-1"


    ''' <summary>
    ''' Maps "tela|coluna" keys from BuildKey to tooltip text. The OrdinalIgnoreCase comparer lets
    ''' "Qtde. saldo" and "QTDE. SALDO" find the same entry. The map belongs to the instance, so
    ''' each ToolTips object builds and fills its own copy.
    ''' </summary>
    Private ReadOnly _tooltipMap As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' This becomes True only after every registration has finished. If filling fails, for example
    ''' while reading configuration, it stays False and the next call fills the map again,
    ''' overwriting the entries already added.
    ''' </summary>
    Private _initialized As Boolean = False
    Private ReadOnly _lock As New Object()

    ''' <summary>
    ''' Retorna o texto do tooltip a partir do <paramref name="origem"/> (nome da tela)
    ''' e do <paramref name="coluna"/>. Quando a combinação não estiver mapeada, retorna
    ''' string vazia.
    ''' </summary>
    Public Function GetTooltipMessage(ByVal origem As String, ByVal coluna As String) As String

        EnsureInitialized()

        ' Both origem and coluna must be non-Nothing, because BuildKey calls Trim on each and that
        ' throws NullReferenceException on Nothing.
        Dim key As String = BuildKey(origem, coluna)
        Dim mensagem As String = Nothing

        If _tooltipMap.TryGetValue(key, mensagem) Then
            Return mensagem
        End If

        ' The exact key missed, so only the prefix rule for the payment assistant screen remains;
        ' it also yields an empty string when it misses.
        Return ResolvePrefixTooltip(origem, coluna)
    End Function

    Private Sub EnsureInitialized()
        ' Once the map is filled, lookups skip the lock entirely.
        If _initialized Then
            Exit Sub
        End If

        SyncLock _lock
            ' This is checked again inside the lock because another thread may have finished
            ' filling while this one waited. Without the second check the map would be filled a
            ' second time.
            If _initialized Then Exit Sub
            RegisterStaticTooltips()
            _initialized = True
        End SyncLock
    End Sub

    Private Sub RegisterStaticTooltips()

        ' These five screens share one text for their "Tipo" column, which the loop below
        ' registers.
        Dim telasTipoAVista As String() = {
            TelaContratoFatDireto,
            TelaManutContratoFatDireto,
            TelaMedicaoFatDireto,
            TelaManutMedicaoFatDiretoPorItem,
            TelaManutMedicaoFatDireto
        }
        ' JoinLines puts each coded option on its own line, which gives a two-line tooltip here.
        Dim mensagemTipoParcelamento As String =
            JoinLines("0 - O valor desse processo faz parte da base de cálculo para tributações/impostos",
                       "1 - O valor desse processo NÃO faz parte da base de cálculo para tributações/impostos")

        For Each tela As String In telasTipoAVista
            Register(tela, "Tipo", mensagemTipoParcelamento)
        Next

        Dim mensagemTipoDescontoProcesso As String =
            JoinLines("0 - O valor de desconto faz parte da base de cálculo para tributações/impostos",
                        "1 - O valor de desconto NÃO faz parte da base de cálculo para tributações/impostos")
        ' One discount text serves both the "Tipo" and "Tipo cálculo" columns on two screens, four
        ' keys in all.
        Register(TelaManutMedicaoDesconto, "Tipo", mensagemTipoDescontoProcesso)
        Register(TelaManutMedicaoDesconto, "Tipo cálculo", mensagemTipoDescontoProcesso)
        Register(TelaManutDescontoProc, "Tipo", mensagemTipoDescontoProcesso)
        Register(TelaManutDescontoProc, "Tipo cálculo", mensagemTipoDescontoProcesso)

        ' An empty column name gives the key "FrmAcompEntreg-TabInsObra|". Any coluna that is
        ' empty or only spaces produces the same key after trimming.
        Register(TelaAcompEntrega, String.Empty,
                 "O total da SI é definido da seguinte forma: (Quantidade * Preço) + Acréscimo - Desconto")

        Register(TelaSincronizacaoOrcPlan, "Projetado vinc.",
                 "Valor projetado vinculado na sincronização do orçamento com o planejamento")

        Register(TelaSincronizacaoOrcPlanTabPlan, "Total",
                 "Valor total da SI no planejamento.")

        Register(TelaSincronizacaoOrcPlanTabPlan, "Total Vinculado",
                 "Valor da SI vinculado ao orçamento.")

        Register(TelaListaPrecoReferencia, "QTDE.",
                 "Quantidade desejada para formalização do acordo.")
        Register(TelaListaPrecoReferencia, "DIFERENÇA",
                 "Indica o ganho ou perda obtido na negociação, comparando o Preço inicial com o Preço final.")
        Register(TelaContratoSaldoReajustado, "Valor Total Io",
                 "É a soma dos totais dos itens do contrato considerando as quantidades e preços atuais dos itens.")
        Register(TelaContratoSaldoReajustado, "Saldo reajustado",
                 "É o valor restante do contrato, levando em consideração o que está em medição e aplicando os devidos planos de reajustes.")
        Register(TelaContratoSaldoReajustado, "Valor total",
                 "É a soma dos valores em medição mais o saldo reajustado.")
        Register(TelaContratoSaldoReajustado, "Valor medido",
                 "É a soma dos valores em medição.")
        Register(TelaContratoSaldoReajustado, "Saldo adiant.",
                 "É o valor restante dos adiantamentos/faturamentos considerando o que está vinculado em medição.")
        Register(TelaContratoSaldoReajustado, "Saldo real",
                 "É o valor do saldo reajustado excluindo o saldo de adiantamento/faturamento.")
        Register(TelaContratoSaldoReajustado, "Valor pago",
                 "É o total de contas pagas de processos de pagamento de medição e adiantamento/faturamento.")
        Register(TelaContratoSaldoReajustado, "Valor a pagar",
                 "É o total a pagar de processos de pagamento de medição e adiantamento/faturamento.")
        Register(TelaContratoSaldoReajustado, "Resultado financeiro",
                 "É a soma do saldo real com os valores pagos e a pagar.")
        ' The addendum and requisition groups register keys on other screens, so calling them
        ' after the fixed texts overwrites none of these entries.
        RegisterTooltipsAditivoContrato()

        RegisterTooltipsRequisicaoCompra()

    End Sub
    Private Sub RegisterTooltipsRequisicaoCompra()
        ' Configuration is read only here, during the one-time fill. Later changes to these
        ' settings therefore do not reach an instance whose map is already built.
        Dim objConfig As New GerConfiguracoesUAU
        ' The returned setting is compared with 0: equal gives "UF" and any other value gives
        ' "Empresa\Obra". The same rule applies to the fat. direto setting two lines below.
        Dim WFatDiretoPrecoMinimoPorUFouEmpObr As String = If(objConfig.ConsultarConfigGerais("ConfGeral", "WFatDiretoPrecoMinimoPorUFouEmpObr", "-1") = 0, "UF", "Empresa\Obra")
        Dim WFatDiretoMesesPrecoMinimo As String = objConfig.ConsultarConfigGerais("ConfGeral", "WFatDiretoMesesPrecoMinimo", "-1")
        Dim WFatDiretoPrecoMinimoFatPorUFouEmpObr As String = If(objConfig.ConsultarConfigGerais("ConfGeral", "WFatDiretoPrecoMinimoFatPorUFouEmpObr", "-1") = 0, "UF", "Empresa\Obra")
        Dim WFatDiretoMesesPrecoMinimoFat As String = objConfig.ConsultarConfigGerais("ConfGeral", "WFatDiretoMesesPrecoMinimoFat", "-1")
        Dim WFatDiretoMesesPrecoGeral As String = objConfig.ConsultarConfigGerais("ConfGeral", "WFatDiretoMesesPrecoGeral", "-1")
        ' Example: with the scope setting at 0 and the months setting returning 6, the text reads
        ' "O preço mínimo será buscado por UF nos últimos 6 meses, encontrado no histórico de
        ' compras considerando as configurações do sistema."
        Dim MensagemPrecoMinimo As String = String.Format("O preço mínimo será buscado por {0} nos últimos {1} meses, ", WFatDiretoPrecoMinimoPorUFouEmpObr, WFatDiretoMesesPrecoMinimo) +
                                            "encontrado no histórico de compras considerando as configurações do sistema."
        Dim MensagemPrecoMinimoFatDireto As String = String.Format("O preço mínimo utilizado em fat. direto será buscado por {0} nos últimos {1} meses, ", WFatDiretoPrecoMinimoFatPorUFouEmpObr, WFatDiretoMesesPrecoMinimoFat) +
                                                     "encontrado no histórico de compras considerando as configurações do sistema."
        Dim MensagemPrecoMinimoGeral As String = String.Format("O preço mínimo geral será buscado nos últimos {0} meses, ", WFatDiretoMesesPrecoGeral) +
                                                   "encontrado no histórico de compras considerando as configurações do sistema."

        ' Both requisition screens get the same four price texts, eight keys in all.
        Dim telas As String() = {TelaRequisicaoCompraItemMaterial, TelaRequisicaoCompraItemServico}
        For Each tela In telas
            Register(tela, "PREÇO MÍNIMO", MensagemPrecoMinimo)
            Register(tela, "PREÇO MÍNIMO FAT. DIRETO", MensagemPrecoMinimoFatDireto)
            Register(tela, "PREÇO MÍNIMO GERAL", MensagemPrecoMinimoGeral)
            Register(tela, "PREÇO META", "Preço parametrizado no cadastro do insumo, utilizado como referência para comparações.")
        Next

    End Sub
    ''' <summary>
    ''' Registers the addendum tab texts. Coded columns such as "Origem" get one line per code, from
    ''' "0 - Composições Gerais" through "E - Estrutura".
    ''' </summary>
    Private Sub RegisterTooltipsAditivoContrato()
        Dim mensagemOrigemAtualizacao As String =
            JoinLines("0 - Manual",
                      "1 - Orçamento",
                      "2 - Sem alteração")

        Dim mensagemSituacao As String =
            JoinLines("0 - Atualização realizada pelo usuário",
                      "1 - Inclusão de novo item/nível do orçamento",
                      "2 - Atualização pelo orçamento",
                      "3 - Não houve atualização, apenas leitura de dados para o aditivo.")

        Dim mensagemOrigemItem As String =
            JoinLines("0 - Composições Gerais",
                        "1 - Planilha Orçamentária",
                        "2 - Planejamento",
                        "3 - Cotação",
                        "4 - Insumos Gerais",
                        "5 - Pedidos",
                        "6 - Contratos",
                        "E - Estrutura")

        Dim mensagemTipoDoItem As String =
            JoinLines("0 - Serviço",
                        "1 - Material")

        Register(TelaContratoTabAditivo, "Origem atualiz.", mensagemOrigemAtualizacao)
        Register(TelaContratoTabAditivo, "Situação", mensagemSituacao)
        Register(TelaContratoTabAditivo, "Qtde. medida", "Quantidade medida do item")
        Register(TelaContratoTabAditivo, "Qtde. saldo", "Quantidade disponível do item. (Qtde. total - Qtde. medida)")
        Register(TelaContratoTabAditivo, "Origem", mensagemOrigemItem)
        Register(TelaContratoTabAditivo, "Saldo atualizado", "Valor do item atualizado, considerando a manipulação da quantidade e/ou preço.")
        Register(TelaContratoTabAditivo, "Tipo do Item", mensagemTipoDoItem)
        Register(TelaContratoTabAditivo, "Total medido", "Total medido")
        Register(TelaContratoTabAditivo, "Total real contrato", "Valor atual do item no contrato")
        Register(TelaContratoTabAditivo, "Valor aditivo", "Valor aditivado no item")
        Register(TelaContratoTabAditivo, "Dif %", "Diferença em percentual entre o valor aditivado no item e o valor atual do item no contrato.")
        ' An empty column name on this tab maps to the same text as "Dif %", so a blank or
        ' spaces-only coluna there returns that text.
        Register(TelaContratoTabAditivo, "", "Diferença em percentual entre o valor aditivado no item e o valor atual do item no contrato.")

    End Sub

    Private Function ResolvePrefixTooltip(ByVal origem As String, ByVal coluna As String) As String

        ' Any origem that begins with "FrmWizSi", such as "FrmWizSi-Passo2", is looked up as if it
        ' were exactly "FrmWizSi", keeping its column.
        If origem.StartsWith(TelaAssistentePagamento, StringComparison.OrdinalIgnoreCase) Then
            Dim keySimulador As String = BuildKey(TelaAssistentePagamento, coluna)
            Dim msgSimulador As String = Nothing
            If _tooltipMap.TryGetValue(keySimulador, msgSimulador) Then
                Return msgSimulador
            End If
        End If

        ' A miss returns an empty string, never Nothing.
        Return String.Empty
    End Function

    Private Sub Register(ByVal tela As String, ByVal coluna As String, ByVal mensagem As String)
        Dim key As String = BuildKey(tela, coluna)
        ' Indexer assignment replaces an existing key instead of throwing. A repeated registration
        ' therefore keeps the last text, and a refill after a failed fill succeeds.
        _tooltipMap(key) = mensagem
    End Sub

    Private Shared Function BuildKey(ByVal tela As String, ByVal coluna As String) As String
        ' Example: " frmContrato-tabCont-0 " and "Valor pago " give "frmContrato-tabCont-0|Valor
        ' pago", so padding never affects a match.
        Return $"{tela.Trim()}|{coluna.Trim()}"
    End Function

    Private Shared Function JoinLines(ParamArray linhas As String()) As String
        ' Environment.NewLine makes the separator the platform's line break.
        Return String.Join(System.Environment.NewLine, linhas)
    End Function
End Class
