' Part of the GerBoleto class that checks whether an installment already appears in a boleto's
' sales list and assembles the text printed on a boleto. MontarMensagemDoBoleto splits a
' pipe-delimited value string and puts each value into its bracketed placeholder in the template.
' It then pads line breaks with spaces so each one ends a fixed-width print line, and can append
' per-unit personalization data read from the database. Last, it applies character replacement,
' upper case, the print-status prefix and the final fixed length. The two methods share no state;
' each works only on its arguments and its own locals.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.Imobiliario
Imports Talledex.UAU.DAL.Primitivos
Imports Talledex.UAU.Dal.Interfaces

Imports Talledex.UAU.Dal.Contracts

Imports Talledex.UAU.ConfigInadimplencia
Imports Talledex.UAU.Interfaces.Infra

Namespace Boletos

    Partial Public Class GerBoleto

#Region "Métodos Usados Para Geração de Boletos"

        ''' <summary>
        ''' Returns True when at least one VendasDoBoleto in the list matches all six keys at once:
        ''' company, work, sale, installment number, installment type and general installment
        ''' number. Comparison stops at the first match; an empty list gives False.
        ''' </summary>
        Public Function ExisteParcelaNaListaDeParcelasDoBoleto( _
        ByVal lista As DTOListaVendasDoBoleto, _
        ByVal empresa As Int16, _
        ByVal obra As String, _
        ByVal venda As Integer, _
        ByVal numero As Integer, _
        ByVal tipo As String, _
        ByVal numerogeral As Integer) As Boolean
            Try
                ' A match needs every key to be equal, so an installment with the same number but
                ' a different type or general number counts as a different entry.
                Return _
                    lista.ListaVendasDoBoleto.Exists( _
                        Function(vendaDoBoleto As VendasDoBoleto) _
                            vendaDoBoleto.empresa = empresa AndAlso _
                            vendaDoBoleto.obra = obra AndAlso _
                            vendaDoBoleto.venda = venda AndAlso _
                            vendaDoBoleto.numParc = numero AndAlso _
                            vendaDoBoleto.tipoParc = tipo AndAlso _
                            vendaDoBoleto.numParcGer = numerogeral)
            Catch ex As Exception
                ' Rethrows the original exception with its stack intact, so callers see any
                ' failure, such as a null list, unchanged.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Monta a mensagem do boleto de acordo com a personalização
        ''' </summary>
        ''' <param name="textoOriginal">Texto original do boleto que serão substituidas as campos de personalização</param>
        ''' <param name="numeroCaracteres">Qtd de caraceteres dentro da mensagem</param>
        ''' <param name="numeroLinha">Número da linha que deseja separar as mensagens</param>
        ''' <param name="comPersonalizacao">Se é com os dados personalizados ou não</param>
        ''' <param name="mensagemMontada">Mensagem montada para "Alimentação" da linha de impressão</param>
        ''' <param name="statusImpressao">Status da impressão: Primeira Via, segunda via ou Terceira Via</param>
        ''' <returns>Retorna a string com mensagem montada</returns>
        ''' <remarks></remarks>
        Public Function MontarMensagemDoBoleto( _
            ByVal textoOriginal As String, _
            ByVal numeroCaracteres As Integer, _
            ByVal numeroLinha As Integer, _
            ByVal comPersonalizacao As Boolean, _
            ByVal trocaPorCaracteresValidos As Boolean, _
            ByVal usaCaixaAlta As Boolean, _
            ByVal podeUltrapassarTamCaracteres As Boolean, _
            ByVal mensagemMontada As String, _
            ByVal statusImpressao As String, _
            ByVal codEmpresa As Short, _
            ByVal origemBoleto As Byte) As MensagensBoleto

            ' MensagensBoleto is the result and holds three texts: TextoMensagemImpresso,
            ' DadosPersonalizacao and TextoMensagemOriginal. Each later step updates some of them
            ' and not others.
            Dim mensagemTratada As New MensagensBoleto
            Dim textoPreenchido As String = String.Empty
            Dim textoPersonalizacao() As String
            Dim textoEstruturadoDados As New MensagemEstrutura
            Dim itemVenda As New GerVenda
            Dim arrayText As String(,)

            '//Personalizacao
            Dim produtoAtual As Int32 = 0
            Dim objLayoutPerson As New Talledex.UAU.Repositorio.LayoutPersonalizacao
            Dim objUnidadePer As New UnidadePer
            Dim objMetodosPersonalizacao As New GerPersonalizacoes
            ' Holds the personalized item rows for the sale or proposal; it is read only when
            ' comPersonalizacao is True.
            Dim RecOP6 As New UAUrecordset
            ' Index of the first arrayText row that belongs to the current product; later item
            ' rows of that same product write their values from this row down.
            Dim inicio As Integer
            ' Column in arrayText that receives the next item's values. Columns 0 and 1 hold the
            ' label and the field name, so values start at column 2.
            Dim coluna As Integer

            Try
                ' Starts as a zero-row, two-column array, so GetUpperBound(0) is -1 and the first
                ' appended layout row lands at index 0.
                arrayText = DirectCast(Array.CreateInstance(GetType(String), 0, 2), String(,))

                'Naturalização dos Dados
                textoPersonalizacao = mensagemMontada.Split("|")

                ' Pairs each template placeholder with the width used for it. Only the first
                ' fifteen widths are used for padding in the fixed-width branch; the
                ' anticipation-value widths are used in the anticipation branch.
                With textoEstruturadoDados

                    '//Dados do Pagamento
                    .DescrCampoDescricaoObra = "[Descr. da Obra]"
                    .TamCampoDescricaoObra = 30

                    .DescrCampoNumeroParcela = "[Nº da Parcela]"
                    .TamCampoNumeroParcela = 3

                    .DescrCampoNumeroVenda = "[Nº Venda]"
                    .TamCampoNumeroVenda = 6

                    .DescrCampoCodigoObra = "[Obra]"
                    .TamCampoCodigoObra = 5

                    .DescrCampoValorResiduo = "[Resíduo]"
                    .TamCampoValorResiduo = 13

                    .DescrCampoTipoParcela = "[Tipo da Parcela]"
                    .TamCampoTipoParcela = 15

                    .DescrCampoValorParcela = "[Valor da Parcela]"
                    .TamCampoValorParcela = 13

                    .DescrCampoValorTotalParcela = "[Total de Parcela]"
                    .TamCampoValorTotalParcela = 3

                    .DescrCampoValorTaxaBoleto = "[Taxa de Boleto]"
                    .TamCampoValorTaxaBoleto = 8

                    .DescrCampoTipoNumeroValorParcela = "[Tipo, Nº, Valor]"
                    .TamCampoTipoNumeroValorParcela = 32

                    .DescrCampoValorParcelaSemTaxa = "[Parcela sem Taxa]"
                    .TamCampoValorParcelaSemTaxa = 15

                    .DescrCampoTipoNumeroValorParcelaSemTaxa = "[Tipo, Nº, Valor sem Tx]"
                    .TamCampoTipoNumeroValorParcelaSemTaxa = 32

                    .DescrCampoValorMultaAtraso = "[Valor Multa Atraso]"
                    .TamCampoValorMultaAtraso = 9

                    .DescrCampoValorJurosAtraso = "[Valor Juros Atraso]"
                    .TamCampoValorJurosAtraso = 9

                    .DescrCampoDataVencimento = "[Data de Vencimento]"
                    .TamCampoDataVencimento = 10

                    .DescrCampoValorDesconto = "[Valor dos descontos]"
                    .TamCampoValorDesconto = 15

                    .DescrCampoValorParcelaSemDesconto = "[Valor parcela sem descontos]"
                    .TamCampoValorParcelaSemDesconto = 15

                    .DescrCampoDescricaoDesconto = "[Descrição dos descontos]"
                    .TamCampoDescricaoDesconto = 80

                    .DescrCampoObsParcelaDeCusta = "[Obs parcela de custa]"
                    .TamCampoObsParcelaDeCusta = 200

                    .DescrCampoValorDescontoCondicional = "[Valor desconto condicional]"
                    .tamCampoValorDescontoCondicional = 13

                    .DescrCampoDataLimiteDescontoCondicional = "[Data limite desc. cond.]"
                    .tamCampoValorDescontoCondicional = 10

                    .DescrCampoTipoCompetenciaValor = "[Tipo, Competência, Valor]"
                    .TamCampoTipoCompetenciaValor = 40

                    .DescrCampoTipoCompetenciaValorSemTaxa = "[Tipo, Competência, Valor sem tx]"
                    .TamCampoTipoCompetenciaValorSemTaxa = 40

                    .DescrCampoTipoCompetenciaValorNumero = "[Tipo, Competência, Valor, Nº]"
                    .TamCampoTipoCompetenciaValorNumero = 40

                    .DescrCampoCompetencia = "[Competência]"
                    .TamCampoCompetencia = 10

                    .DescrCampoBalanceteDemonstrativo = "[Balancete demonstrativo]"
                    .tamCampoBalanceteDemonstrativo = 0

                    .DescrCampoBalanceteDemonstrativoSemResumo = "[Balancete demonstrativo sem resumo]"
                    .tamCampoBalanceteDemonstrativoSemResumo = 0

                    .DescrCampoNumeroParcelaETotalParcela = "[Número Parcela e Total de Parcela]"
                    .tamCampoNumeroParcelaETotalParcela = 11
                    '-----------Parcela de Antecipação ----------------
                    .DescrCampoInicioMensagemAntecipacaoParc = "[Início Mensagem de Antecipação]"
                    .TamCampoInicioMensagemAntecipacao = 0

                    .DescrCampoValorAntecipadoUltimaParc = "[Valor antecipado da última parcela da venda]"
                    .TamCampoValorAntecipadoUltimaParc = 15

                    .DescrCampoValorUltimaParcela = "[Valor da última parcela da venda]"
                    .TamCampoValorUltimaParcela = 15

                    .DescrCampoValorDescontoUltimaParc = "[Valor de desconto da última parcela da venda]"
                    .TamCampoValorDescontoUltimaParc = 15

                    .DescrCampoDataCalculoAntecipacao = "[Data de cálculo da antecipação]"
                    .TamCampoDataCalculoAntecipacao = 10

                    .DescrCampoFimMensagemAntecipacaoParc = "[Fim Mensagem de Antecipação]"
                    .TamCampoFimMensagemAntecipacao = 0
                    '--------------------------------------------------
                    .DescrCampoCodigoTipoParcela = "[Código do tipo da parcela]"
                    .tamCampoCodigoTipoParcela = 3
                    .DescrCampoCodigoCliente = "[Código do cliente]"
                    .tamCampoCodigoFornecedor = 4

                End With

                ' mensagemMontada must split into at least 36 pieces, indexes 0 to 35, and into 37
                ' when personalization is on, which reads index 36. GetValue throws
                ' IndexOutOfRangeException on a shorter string, and a null mensagemMontada throws
                ' on Split.
                With textoEstruturadoDados

                    '--------------------------------------------------------------------------------
                    'Tratamento dos Campos mesmo
                    '-------------------------------------

                    If Not podeUltrapassarTamCaracteres Then
                        'tratamento campo de tamanho fixo, possivel perca de dados caso haja muito infos
                        textoPreenchido = LSet(textoPersonalizacao.GetValue(0), .TamCampoDescricaoObra)
                        ' String.Replace replaces every occurrence, so a placeholder repeated in
                        ' the template gets the same value each time.
                        textoOriginal = textoOriginal.Replace(.DescrCampoDescricaoObra, textoPreenchido)

                        ' LSet pads with trailing spaces or cuts the value to the width. For
                        ' example "7" becomes "7  " at width 3, and a 40-character work
                        ' description keeps only its first 30 characters.
                        textoPreenchido = LSet(textoPersonalizacao.GetValue(1), .TamCampoNumeroParcela)
                        textoOriginal = textoOriginal.Replace(.DescrCampoNumeroParcela, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(2), .TamCampoNumeroVenda)
                        textoOriginal = textoOriginal.Replace(.DescrCampoNumeroVenda, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(3), .TamCampoCodigoObra)
                        textoOriginal = textoOriginal.Replace(.DescrCampoCodigoObra, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(4), .TamCampoValorResiduo)
                        ' Monetary fields go through the "standard" named format, which gives
                        ' thousands separators and two decimals. Here the padding to width is
                        ' applied before this formatting.
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorResiduo, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(5), .TamCampoTipoParcela)
                        textoOriginal = textoOriginal.Replace(.DescrCampoTipoParcela, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(6), .TamCampoValorParcela)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorParcela, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(7), .TamCampoValorTotalParcela)
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorTotalParcela, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(8), .TamCampoValorTaxaBoleto)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorTaxaBoleto, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(9), .TamCampoTipoNumeroValorParcela)
                        textoOriginal = textoOriginal.Replace(.DescrCampoTipoNumeroValorParcela, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(10), .TamCampoValorParcelaSemTaxa)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorParcelaSemTaxa, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(11), .TamCampoTipoNumeroValorParcelaSemTaxa)
                        textoOriginal = textoOriginal.Replace(.DescrCampoTipoNumeroValorParcelaSemTaxa, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(12), .TamCampoValorMultaAtraso)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorMultaAtraso, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(13), .TamCampoValorJurosAtraso)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorJurosAtraso, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(14), .TamCampoDataVencimento)
                        textoOriginal = textoOriginal.Replace(.DescrCampoDataVencimento, textoPreenchido)
                    Else
                        'Livre de tamanho de campo, não há possibilidade de perca de dados, porém tamanho da mensagem irá variar
                        textoPreenchido = textoPersonalizacao.GetValue(0).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoDescricaoObra, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(1).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoNumeroParcela, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(2).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoNumeroVenda, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(3).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoCodigoObra, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(4).ToString.Trim
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorResiduo, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(5).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoTipoParcela, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(6).ToString.Trim
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorParcela, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(7).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorTotalParcela, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(8).ToString.Trim
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorTaxaBoleto, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(9).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoTipoNumeroValorParcela, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(10).ToString.Trim
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorParcelaSemTaxa, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(11).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoTipoNumeroValorParcelaSemTaxa, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(12).ToString.Trim
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorMultaAtraso, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(13).ToString.Trim
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorJurosAtraso, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(14).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoDataVencimento, textoPreenchido)
                    End If

                    ' Fields from index 15 on are trimmed and never padded, whatever
                    ' podeUltrapassarTamCaracteres says.
                    textoPreenchido = textoPersonalizacao.GetValue(15).ToString.Trim
                    textoPreenchido = Format(CStr(textoPreenchido), "standard")
                    textoOriginal = textoOriginal.Replace(.DescrCampoValorDesconto, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(16).ToString.Trim
                    textoPreenchido = Format(CStr(textoPreenchido), "standard")
                    textoOriginal = textoOriginal.Replace(.DescrCampoValorParcelaSemDesconto, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(17).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoDescricaoDesconto, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(18).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoObsParcelaDeCusta, textoPreenchido)


                    textoPreenchido = textoPersonalizacao.GetValue(19).ToString.Trim
                    textoPreenchido = Format(CStr(textoPreenchido), "standard")
                    textoOriginal = textoOriginal.Replace(.DescrCampoValorDescontoCondicional, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(20).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoDataLimiteDescontoCondicional, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(21).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoTipoCompetenciaValor, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(22).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoTipoCompetenciaValorSemTaxa, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(23).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoTipoCompetenciaValorNumero, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(24).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoCompetencia, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(25).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoBalanceteDemonstrativo, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(26).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoBalanceteDemonstrativoSemResumo, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(27).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoNumeroParcelaETotalParcela, textoPreenchido)
                    'Antes de imprimir o conteudo da mensagem de antecipação se verifica
                    'inicialmente se os valores se encotram zerados, lembrando que estes vem do SR0
                    If textoPersonalizacao.GetValue(29).ToString.Trim = "0,00" Or _
                       textoPersonalizacao.GetValue(29).ToString.Trim = "" Or _
                       textoPersonalizacao.GetValue(30).ToString.Trim = "0,00" Or _
                       textoPersonalizacao.GetValue(30).ToString.Trim = "" Or _
                       textoPersonalizacao.GetValue(31).ToString.Trim = "0,00" Or _
                       textoPersonalizacao.GetValue(31).ToString.Trim = "" Or _
                       textoPersonalizacao.GetValue(32).ToString.Trim = "" Then
                        'caso uma delas esteja zerada, entende-se que não é uma parcela de antecipação
                        'e a mensagem será retirada do boleto a ser impresso
                        Dim posInicial As Integer
                        Dim posFinal As Integer

                        ' InStr is 1-based and returns 0 when the marker is missing; the block is
                        ' cut only when both markers exist.
                        posInicial = InStr(1, textoOriginal, .DescrCampoInicioMensagemAntecipacaoParc)
                        posFinal = InStr(1, textoOriginal, .DescrCampoFimMensagemAntecipacaoParc)

                        If posInicial > 0 And posFinal > 0 Then
                            ' posInicial becomes the count of characters before the start marker,
                            ' and posFinal becomes the position of the end marker's last
                            ' character. For text of length 100, a start marker at 11 and a
                            ' 29-character end marker at 60: posInicial = 10, posFinal = 88. The
                            ' first 10 and the last 12 characters are kept.
                            posInicial = posInicial - 1
                            posFinal = posFinal + (Len(.DescrCampoFimMensagemAntecipacaoParc) - 1)

                            textoOriginal = Mid(textoOriginal, 1, posInicial) & Right(textoOriginal, (Len(textoOriginal) - posFinal))
                        End If
                    Else
                        'Caso não exista verificação de zeros nos campos, se trata de uma parcela
                        'de antecipação e a mensagem será criada de forma tradicional.

                        textoPreenchido = textoPersonalizacao.GetValue(28).ToString.Trim
                        ' In an anticipation installment both markers are replaced by the texts at
                        ' indexes 28 and 33, so the block between them stays and its inner
                        ' placeholders are filled.
                        textoOriginal = textoOriginal.Replace(.DescrCampoInicioMensagemAntecipacaoParc, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(29).ToString.Trim, .TamCampoValorUltimaParcela)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorUltimaParcela, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(30).ToString.Trim, .TamCampoValorDescontoUltimaParc)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorDescontoUltimaParc, textoPreenchido)

                        textoPreenchido = LSet(textoPersonalizacao.GetValue(31).ToString.Trim, .TamCampoValorAntecipadoUltimaParc)
                        textoPreenchido = Format(CStr(textoPreenchido), "standard")
                        textoOriginal = textoOriginal.Replace(.DescrCampoValorAntecipadoUltimaParc, textoPreenchido)

                        ' The calculation date is converted with CStr and not trimmed, unlike the
                        ' other fields.
                        textoPreenchido = CStr(textoPersonalizacao.GetValue(32))
                        textoOriginal = textoOriginal.Replace(.DescrCampoDataCalculoAntecipacao, textoPreenchido)

                        textoPreenchido = textoPersonalizacao.GetValue(33).ToString.Trim
                        textoOriginal = textoOriginal.Replace(.DescrCampoFimMensagemAntecipacaoParc, textoPreenchido)

                    End If

                    textoPreenchido = textoPersonalizacao.GetValue(34).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoCodigoTipoParcela, textoPreenchido)

                    textoPreenchido = textoPersonalizacao.GetValue(35).ToString.Trim
                    textoOriginal = textoOriginal.Replace(.DescrCampoCodigoCliente, textoPreenchido)
                End With

                ' The printed text is captured here, before line breaks are padded, so it keeps
                ' its CRLFs. Only textoOriginal gets the padding below.
                mensagemTratada.TextoMensagemImpresso = textoOriginal
                mensagemTratada.DadosPersonalizacao = String.Empty
                'Quebra fisica para impedir quebras de linhas "erradas" no formulario
                While InStr(textoOriginal, vbCrLf) > 0
                    Dim posicao As Int32 = InStr(textoOriginal, vbCrLf)
                    ' Counts the full print lines of numeroCaracteres characters before the break;
                    ' a zero numeroCaracteres throws DivideByZeroException when the text contains
                    ' a break.
                    Dim linha As Int32 = (posicao - 1) \ numeroCaracteres
                    ' Width of spaces that fills the rest of the current line. With 50 characters
                    ' per line and a break at 21: (20 \ 50) = 0, then 50 - 21 + 1 = 30. The 20
                    ' earlier characters plus 30 spaces fill the line. A break at 51 gives 50 - 1
                    ' + 1 = 50, a full blank line.
                    linha = numeroCaracteres - (posicao - (linha * numeroCaracteres)) + 1

                    ' The composite format "{0,n:S}" right-aligns a single space in a field n
                    ' wide, producing n spaces; Replace with start 1 and count 1 swaps just that
                    ' one CRLF.
                    textoOriginal = Replace(textoOriginal, vbCrLf, String.Format("{0," & linha & ":S}", " "), 1, 1, CompareMethod.Binary)
                End While


                'Personalizacao
                If comPersonalizacao Then

                    ' Origin 0 reads the personalized items of a sale, and any other value reads
                    ' those of a proposal. Both are keyed by the value at index 36.
                    If origemBoleto = 0 Then
                        RecOP6 = itemVenda.ConsultarItensVendaPersonalizados(codEmpresa, textoPersonalizacao.GetValue(36).ToString)
                    Else
                        RecOP6 = itemVenda.ConsultarItensPropostaPersonalizados(codEmpresa, textoPersonalizacao.GetValue(36).ToString)
                    End If

                    ' -1 is a sentinel so the first row always counts as a new product and loads
                    ' its layout.
                    produtoAtual = -1
                    While Not RecOP6.EOF
                        ' The layout is loaded only when Produto_Itv differs from the previous
                        ' row. Consecutive items of the same product reuse the rows already
                        ' appended and fill one new column each.
                        If produtoAtual <> RecOP6.Fields("Produto_Itv").Value Then
                            produtoAtual = CInt(RecOP6.Fields("Produto_Itv").Value)
                            objLayoutPerson = objMetodosPersonalizacao.ConsultarLayoutPersonalizacao(codEmpresa, produtoAtual, 1)

                            ' New rows for this product start after the current last row; with the
                            ' initial empty array this is 0.
                            inicio = arrayText.GetUpperBound(0) + 1
                            coluna = 2

                            'Preenchimento dos resultados
                            While Not objLayoutPerson.DefaultView.EOF
                                ' ArrayRedim returns the array one row longer with the same column
                                ' count.
                                arrayText = DirectCast(ArrayRedim(arrayText, GetType(String), arrayText.GetLength(0) + 1, arrayText.GetLength(1)), String(,))

                                ' Column 0 receives Desc_Lyp, the label printed before the values.
                                ' Column 1 receives Campo_lyp, the field name later read from the
                                ' unit record.
                                arrayText.SetValue(
                                    objLayoutPerson.DefaultView.Fields("Desc_Lyp").Value,
                                    arrayText.GetUpperBound(0),
                                    0
                                )
                                arrayText.SetValue(
                                    objLayoutPerson.DefaultView.Fields("Campo_lyp").Value,
                                    arrayText.GetUpperBound(0),
                                    1
                                )

                                objLayoutPerson.DefaultView.MoveNext()
                            End While
                        End If

                        ' Skips filling when no layout rows exist at all, since there would be no
                        ' field names to read.
                        If arrayText.GetUpperBound(0) >= 0 Then

                            ' ReDim Preserve can grow only the last dimension, which is the column
                            ' count here, so earlier labels and values are kept.
                            If coluna > arrayText.GetUpperBound(1) Then
                                ReDim Preserve arrayText(arrayText.GetUpperBound(0), arrayText.GetUpperBound(1) + 1)
                            End If

                            For linha As Integer = inicio To arrayText.GetUpperBound(0)

                                ' Loads the unit by company, product and the row's CodPerson_Itv,
                                ' then reads each field named in column 1 into the current column.
                                objUnidadePer = objMetodosPersonalizacao.ConsultarUnidadePerPorChave(codEmpresa, produtoAtual, Int32.Parse(RecOP6.Fields("CodPerson_Itv").Value.ToString()))

                                ' The key-delivery date field is written as dd/MM/yyyy when it
                                ' holds a date; otherwise its value is written as text.
                                If arrayText.GetValue(linha, 1).ToString().ToLower = "dataentregachaves_unid" Then

                                    If (IsDate(objUnidadePer.DefaultView.Fields(arrayText.GetValue(linha, 1)).Value)) Then
                                        arrayText.SetValue(CDate(objUnidadePer.DefaultView.Fields(arrayText.GetValue(linha, 1)).Value).ToString("dd/MM/yyyy"), linha, coluna)
                                    Else
                                        arrayText.SetValue(objUnidadePer.DefaultView.Fields(arrayText.GetValue(linha, 1)).Value.ToString, linha, coluna)
                                    End If
                                Else
                                    arrayText.SetValue(objUnidadePer.DefaultView.Fields(arrayText.GetValue(linha, 1)).Value.ToString, linha, coluna)
                                End If

                            Next

                            ' The next item row of the same product writes one column to the
                            ' right; a product change resets this to 2.
                            coluna = coluna + 1
                        End If

                        RecOP6.MoveNext()

                    End While

                    'Se possui registros
                    For linha As Integer = 0 To arrayText.GetUpperBound(0)
                        ' Column 1, the field name, is never printed. Column 0 prints the label
                        ' with a space, and columns from 2 print each non-empty value with "; ".
                        For coluna = 0 To arrayText.GetUpperBound(1)

                            'Monta o espelho do boleto como esta na personalização
                            If coluna = 0 Then

                                ' The same label and values are appended to textoOriginal, the
                                ' printed text and DadosPersonalizacao, with no separator between
                                ' rows.
                                textoOriginal = textoOriginal & arrayText.GetValue(linha, coluna).ToString.Trim & " "

                                mensagemTratada.TextoMensagemImpresso = mensagemTratada.TextoMensagemImpresso & arrayText.GetValue(linha, coluna).ToString.Trim & " "

                                mensagemTratada.DadosPersonalizacao = mensagemTratada.DadosPersonalizacao & arrayText.GetValue(linha, coluna).ToString.Trim & " "

                            ElseIf coluna >= 2 AndAlso Not arrayText.GetValue(linha, coluna) Is Nothing AndAlso Not String.IsNullOrEmpty(arrayText.GetValue(linha, coluna).ToString.Trim) Then

                                textoOriginal = textoOriginal & arrayText.GetValue(linha, coluna).ToString.Trim & "; "

                                mensagemTratada.TextoMensagemImpresso = mensagemTratada.TextoMensagemImpresso & arrayText.GetValue(linha, coluna).ToString.Trim & "; "

                                mensagemTratada.DadosPersonalizacao = mensagemTratada.DadosPersonalizacao & arrayText.GetValue(linha, coluna).ToString.Trim & "; "

                            End If

                        Next

                    Next

                End If

                'Troca por caracteres válidos
                If trocaPorCaracteresValidos Then
                    ' The character replacement applies only to textoOriginal; the printed text
                    ' and DadosPersonalizacao keep their original characters.
                    textoOriginal = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(textoOriginal, 1)
                End If

                If usaCaixaAlta Then
                    ' Upper case applies to all three texts so they stay consistent in letter
                    ' case.
                    textoOriginal = textoOriginal.ToUpper
                    mensagemTratada.TextoMensagemImpresso = mensagemTratada.TextoMensagemImpresso.ToUpper
                    mensagemTratada.DadosPersonalizacao = mensagemTratada.DadosPersonalizacao.ToUpper
                End If

                ' The print-status text goes only in front of the printed text, after upper case,
                ' so it keeps its own letter case.
                mensagemTratada.TextoMensagemImpresso = statusImpressao & mensagemTratada.TextoMensagemImpresso
                ' LSet gives exactly numeroCaracteres times numeroLinha characters, padding with
                ' spaces or cutting the rest. For example 80 characters by 5 lines gives 400.
                mensagemTratada.TextoMensagemOriginal = LSet(textoOriginal, numeroCaracteres * numeroLinha)

                MontarMensagemDoBoleto = mensagemTratada
            Catch ex As Exception
                ' Rethrows unchanged, so a failure in a query or an index error reaches the caller
                ' with its original stack.
                Throw
            End Try

        End Function

#End Region

    End Class
End Namespace
