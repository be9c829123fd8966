' Validates whether payment-process parcels can be grouped automatically and loads the parcel data
' those checks need. DadosProcessoParaValidacoes reads the ungrouped parcels of one company and
' obra into ParcelasProcessoDTO objects. It maps database nulls to defaults (0, empty text,
' Date.MinValue, -1), and the checks later read some of these as unfilled.
' ValidarGeracaoGrupoAutomaticamente first runs per-parcel checks and collects every message
' instead of stopping at the first. Only when none fail does it run ValidarCamposIguais, which
' compares the parcels against each other. colunasParaValidacaoGrupo supplies the field labels
' shown in messages, keyed by DTO property name.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas

Partial Public Class GerAcompEntrega

#Region "Variáveis constantes"

#Region "Validações agrupamento automático"
    ''' <summary>
    ''' Returns a failed result holding every message gathered across all parcels, or, when each
    ''' parcel passes on its own, the result of ValidarCamposIguais. A parcel that fails an early
    ''' check is skipped with Continue For, so it reports a single reason.
    ''' </summary>
    Private Function ValidarGeracaoGrupoAutomaticamente(ByVal parcelas As List(Of ParcelasProcessoDTO)) As ResultadoExecucao

        Dim resultado = New ResultadoExecucao
        ' These indentation strings only shape the multi-line message shown to the user: the
        ' header lines are indented less than the reason lines beneath them.
        Dim sufixo = "            "
        Dim prefixo = "        "

        Try
            ' O campo [Tipo pgamto.] tem que ser parametrizado para todos os processos selecionados
            For Each parcela As ParcelasProcessoDTO In parcelas

                ' A header naming the process and parcel is rebuilt for each parcel and added only
                ' just before that parcel's own reason, so each reason can be traced to its
                ' parcel.
                Dim dadosParcela = New StringBuilder
                dadosParcela.AppendLine(" ")
                dadosParcela.AppendLine($"{prefixo}Para o seguinte processo e parcela:")
                dadosParcela.AppendLine($"{prefixo}Processo: {parcela.Num_Proc}")
                dadosParcela.AppendLine($"{prefixo}Parcela: {parcela.NumParc_Proc}")

                ' A parcel linked through VincProcVend (Venda_Vpv above zero) is refused. The
                ' loader turns a missing link into 0, so unlinked parcels pass this check.
                If Dbl(parcela.Venda_Vpv) > 0 Then
                    resultado.AddMensagem(dadosParcela.ToString())
                    resultado.AddMensagem($"{sufixo}Não é permitido agrupar processo de transação financeira.")
                    Continue For
                End If

                ' Either a row in TributoVincProc or a tax payment form marks the parcel as a tax,
                ' and it is refused. The database lookup runs first, once for every parcel that
                ' reaches this line.
                If VerificarProcessoVinculadoTributo(parcela) OrElse VerificarProcessoEhTributo(parcela) Then
                    resultado.AddMensagem(dadosParcela.ToString())
                    resultado.AddMensagem($"{sufixo}O agrupamento de processos do tipo tributo, só é possível na tela de Pagamento de Tributo.")
                    Continue For
                End If

                ' The emission-type check builds its own process and parcel header inside its
                ' message, so nothing is added here before it.
                Dim result As ResultadoExecucao = ValidarTipoEmissaoFormaPgtoParaAgruparProcAutomatico(parcela)
                If Not result.Sucesso Then
                    resultado.AddMensagem(result.Mensagem)
                End If

            Next

            ' Any per-parcel message stops here with Sucesso not set. The cross-parcel comparison
            ' therefore only runs on a list in which each parcel is valid on its own.
            If resultado.Mensagem.Length > 0 Then Return resultado

            ' resultado is replaced rather than merged; at this point no per-parcel messages exist
            ' that could be lost.
            resultado = ValidarCamposIguais(parcelas)

            If Not resultado.Sucesso Then Return resultado

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            ' Rethrows the exception with its original stack. The same pattern in each method adds
            ' no handling of its own.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks that the parcels agree with each other: four fields must match across all parcels,
    ''' and among electronic-debit parcels a further set must match as well. Each check returns at
    ''' the first rule broken. It lists the labels of every field in that rule rather than the one
    ''' that differed.
    ''' </summary>
    Private Function ValidarCamposIguais(ByVal parcelas As List(Of ParcelasProcessoDTO)) As ResultadoExecucao

        Dim resultado = New ResultadoExecucao
        Dim chavePorColunaTabela As Dictionary(Of String, String)
        Dim sufixo = "             - "
        Dim prefixo = "        "

        Try
            ' Campos que podem ser diferentes em qualquer processo, a menos que o processo seja do tipo débito eletrônico 
            chavePorColunaTabela = colunasParaValidacaoGrupo()

            ' Campos que devem estar iguais para todos processos independente do tipo do boleto
            Dim campos = New List(Of String) From {
                NameOf(ParcelasProcessoDTO.BanContParc_Proc),
                NameOf(ParcelasProcessoDTO.Conta_Proc),
                NameOf(ParcelasProcessoDTO.ChqNome_Proc),
                NameOf(ParcelasProcessoDTO.DtPagParc_Proc)
            }

            ' Grouping by the four-field tuple yields exactly one group only when all parcels
            ' share those values. Example: two parcels with equal bank, account and payee but due
            ' dates of the 10th and the 15th form two groups and are refused. An empty list forms
            ' zero groups and is refused too.
            If parcelas.GroupBy(Function(x) (x.BanContParc_Proc, x.Conta_Proc, x.ChqNome_Proc, x.DtPagParc_Proc)).ToList().Count() <> 1 Then

                resultado.AddMensagem(" ")
                resultado.AddMensagem($"{prefixo}Não é permitido agrupar os processos/parcelas que não possuem os campos abaixo iguais.")

                For Each item As String In campos
                    resultado.AddMensagem(sufixo & chavePorColunaTabela(item))
                Next

                Return resultado
            End If

            ' Only parcels whose lowercased emission type equals the electronic-debit text take
            ' part in the stricter checks below; cheque and account-debit parcels skip them.
            Dim ehDebitoEletronico = parcelas.Where(Function(x) x.TipoChq_Proc.ToLower() = "débito eletrônico").ToList()

            ' 18/11/2024 - Foram Adicionados os campos TipoPagParc_Proc; StatusBoleto_Proc; CodigoBarra_Proc; CategMovFin_Proc; ConvenioConta_Proc para a validação, como foi feito em outra função.
            If ehDebitoEletronico.Count > 0 Then

                ' Campos que devem estar iguais para todos processos quando tipo do boleto = "débito eletrônico"
                Dim camposPorTipo = New List(Of String) From {
                    NameOf(ParcelasProcessoDTO.TipoPagParc_Proc),
                    NameOf(ParcelasProcessoDTO.StatusBoleto_Proc),
                    NameOf(ParcelasProcessoDTO.CodigoBarra_Proc),
                    NameOf(ParcelasProcessoDTO.CategMovFin_Proc),
                    NameOf(ParcelasProcessoDTO.ConvenioConta_Proc),
                    NameOf(ParcelasProcessoDTO.CodPesNovoBeneficiario_proc),
                    NameOf(ParcelasProcessoDTO.CodForn_Proc)
                }

                ' Six fields are grouped here. CodForn_Proc appears in the message list but is
                ' compared separately below, only in the bank 341, form 19 or 91 case.
                If ehDebitoEletronico.GroupBy(Function(x) (x.TipoPagParc_Proc, x.StatusBoleto_Proc, x.CodigoBarra_Proc, x.CategMovFin_Proc, x.ConvenioConta_Proc, x.CodPesNovoBeneficiario_proc)).ToList().Count() <> 1 Then

                    resultado.AddMensagem(" ")
                    resultado.AddMensagem($"{prefixo}Não é permitido agrupar os processos/parcelas de débito eletrônico que não possuem os campos abaixo iguais.")

                    For Each item As String In camposPorTipo
                        If item = NameOf(ParcelasProcessoDTO.CodForn_Proc) Then
                            resultado.AddMensagem(sufixo & chavePorColunaTabela(item) & " (Apenas quando o banco for o 341 - Itaú e a forma de pagamento for 19 - ISS/IPTU/OUTROS TRIBUTOS MUNICIPAIS ou 91 - GNRE e Tributos Estaduais)")
                        Else
                            resultado.AddMensagem(sufixo & chavePorColunaTabela(item))
                        End If
                    Next

                    Return resultado
                End If

                ' Fires when at least one electronic-debit parcel has bank 341 and form 19 or 91
                ' and the supplier codes differ. Example: two parcels with bank 341, form 19 and
                ' suppliers 10 and 12 give FindIndex 0 and two supplier groups, so grouping is
                ' refused. The same parcels with form 30 pass. The earlier checks already forced
                ' equal bank and form, so one matching parcel means all of them match.
                If ehDebitoEletronico.FindIndex(Function(x) x.BanContParc_Proc = 341 AndAlso (CDbl(x.TipoPagParc_Proc) = 19 OrElse
                    CDbl(x.TipoPagParc_Proc) = 91)) > -1 AndAlso
                    ehDebitoEletronico.GroupBy(Function(x) x.CodForn_Proc).ToList().Count() <> 1 Then
                    resultado.AddMensagem(" ")
                    resultado.AddMensagem($"{prefixo}Há processo(s)/parcela(s) de débito eletrônico em que o banco é o 341 -Itaú e forma de pagamento 19 ou 91, então só é permitido agrupar se todos processos/parcelas tiverem o mesmo código de fornecedor")
                    Return resultado
                End If
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks one parcel on its own. The emission type must be electronic debit, standalone cheque
    ''' or account debit. Electronic debit also needs a filled, non-tax payment form, a barcode for
    ''' forms 30 and 31, and a payment type. Then five common fields must be filled. Type and form
    ''' failures return at once, while missing common fields are collected and reported together.
    ''' </summary>
    Private Function ValidarTipoEmissaoFormaPgtoParaAgruparProcAutomatico(ByVal parcela As ParcelasProcessoDTO) As ResultadoExecucao

        Dim resultado = New ResultadoExecucao
        Dim tipoEmissao As String
        Dim campos As List(Of String)
        Dim chavePorColunaTabela As Dictionary(Of String, String)
        Dim dadosParcela = New StringBuilder
        Dim msgComplement = New StringBuilder
        Dim sufixo = "            "
        Dim prefixo = "        "

        Try
            dadosParcela.AppendLine(" ")
            dadosParcela.AppendLine($"{prefixo}Para o seguinte processo e parcela:")
            dadosParcela.AppendLine($"{prefixo}Processo: {parcela.Num_Proc}")
            dadosParcela.AppendLine($"{prefixo}Parcela: {parcela.NumParc_Proc}")

            ' LCase makes the type comparisons below case-insensitive, so the literals they
            ' compare against must stay lowercase with their accents.
            tipoEmissao = LCase(parcela.TipoChq_Proc)

            If tipoEmissao <> "débito eletrônico" AndAlso tipoEmissao <> "cheque avulso" AndAlso tipoEmissao <> "débito c/c" Then
                resultado.AddMensagem(dadosParcela.ToString)
                resultado.AddMensagem($"{sufixo}Para agrupar/vincular processos o tipo de emissão deve ser:")
                resultado.AddMensagem($"{sufixo} - Débito eletrônico")
                resultado.AddMensagem($"{sufixo} - Cheque avulso")
                resultado.AddMensagem($"{sufixo} - Débito C/C")
                Return resultado
            End If

            If tipoEmissao = "débito eletrônico" Then

                ' Dbl turns the stored text code into a number for the cases below. Forms not
                ' listed fall through to the payment-type check.
                Select Case Dbl(parcela.TipoPagParc_Proc)
                    Case 0
                        resultado.AddMensagem(dadosParcela.ToString)
                        resultado.AddMensagem($"{sufixo}O campo [Forma pgto.] não foi preenchido.")
                        Return resultado
                    Case 30, 31
                        If Trim(parcela.CodigoBarra_Proc) = "" Then
                            resultado.AddMensagem(dadosParcela.ToString)
                            resultado.AddMensagem($"{sufixo}O campo [Código de barras] não foi preenchido.")
                            Return resultado
                        End If
                    ' These are the same tax codes as in VerificarProcessoEhTributo. Here they are
                    ' matched after lowercasing, so the type's letter case does not matter.
                    Case 16, 17, 21, 22, 35
                        resultado.AddMensagem(dadosParcela.ToString)
                        resultado.Mensagem = $"{sufixo}O agrupamento de processos do tipo tributo, só é possível na tela de Pagamento de Tributo."
                        Return resultado
                End Select

                ' -1 is the value the loader gives a null StatusBoleto_Proc, so this catches a
                ' payment type that was never chosen.
                If parcela.StatusBoleto_Proc = -1 Then
                    resultado.AddMensagem(dadosParcela.ToString)
                    resultado.AddMensagem($"{sufixo}O campo [Tipo pgto.] não foi preenchido.")
                    Return resultado
                End If

            End If

            ' Reaching this point already means the type is one of the three accepted ones, so the
            ' common-field check runs for every parcel that gets this far.
            If tipoEmissao = "cheque avulso" OrElse tipoEmissao = "débito c/c" OrElse tipoEmissao = "débito eletrônico" Then

                '================= NOVO DICIONARIO COM TODAS AS COLUNAS ==============

                chavePorColunaTabela = colunasParaValidacaoGrupo()

                ' Unlike ValidarCamposIguais, this list also requires the supplier code. It checks
                ' only that each field is filled, not that the parcels agree.
                campos = New List(Of String) From {
                    NameOf(ParcelasProcessoDTO.BanContParc_Proc),
                    NameOf(ParcelasProcessoDTO.Conta_Proc),
                    NameOf(ParcelasProcessoDTO.ChqNome_Proc),
                    NameOf(ParcelasProcessoDTO.DtPagParc_Proc),
                    NameOf(ParcelasProcessoDTO.CodForn_Proc)
                }

                For Each item As String In campos
                    ' GetValueColumn reads the property by its name, then colunaVazia judges
                    ' emptiness by the value's runtime type.
                    If colunaVazia(parcela.GetValueColumn(item)) Then
                        msgComplement.AppendLine($"{sufixo}O campo {chavePorColunaTabela(item)} não foi preenchido.")
                    End If
                Next
            End If

            If msgComplement.Length > 0 Then
                resultado.AddMensagem(dadosParcela.ToString)
                resultado.AddMensagem(msgComplement.ToString)
                Return resultado
            Else
                resultado.Sucesso = True
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Treats a value as empty by its runtime type name: a null or empty String, Date.MinValue (the
    ''' loader's default for a null date), or Int32 zero. Any other type, such as Short or Double,
    ''' returns False, so a zero held in one of those is not reported as missing.
    ''' </summary>
    Private Function colunaVazia(ByVal coluna As Object) As Boolean

        Try
            Select Case coluna.GetType().Name
                Case "String"
                    Return String.IsNullOrEmpty(CStr(coluna))
                Case "DateTime"
                    Return coluna = Date.MinValue
                Case "Int32"
                    Return coluna = 0
                Case Else
                    Return False
            End Select

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a new dictionary on each call, mapping DTO property names to the labels shown in
    ''' messages. Keys come from NameOf, so renaming a property keeps them in step. Every name used
    ''' in the checks' field lists must be a key here, or the lookup throws KeyNotFoundException.
    ''' </summary>
    Private Function colunasParaValidacaoGrupo() As Dictionary(Of String, String)

        Dim dicionario = New Dictionary(Of String, String)

        Try

            dicionario.Add(NameOf(ParcelasProcessoDTO.BanContParc_Proc), "banco")
            dicionario.Add(NameOf(ParcelasProcessoDTO.Conta_Proc), "conta")
            dicionario.Add(NameOf(ParcelasProcessoDTO.ChqNome_Proc), "Nominal")
            dicionario.Add(NameOf(ParcelasProcessoDTO.DtPagParc_Proc), "prorrogação")
            dicionario.Add(NameOf(ParcelasProcessoDTO.CodForn_Proc), "cód. forn.")
            dicionario.Add(NameOf(ParcelasProcessoDTO.TipoPagParc_Proc), "forma pgto.")
            dicionario.Add(NameOf(ParcelasProcessoDTO.StatusBoleto_Proc), "tipo pgto.")
            dicionario.Add(NameOf(ParcelasProcessoDTO.CodigoBarra_Proc), "código de barras")
            dicionario.Add(NameOf(ParcelasProcessoDTO.CategMovFin_Proc), "Categ. mov. fin")
            dicionario.Add(NameOf(ParcelasProcessoDTO.TipoDoc_Proc), "tipo de origem")
            dicionario.Add(NameOf(ParcelasProcessoDTO.TipoChq_Proc), "tipo emissão")
            dicionario.Add(NameOf(ParcelasProcessoDTO.TipoFolha_ProcPar), "tipo encargo")
            dicionario.Add(NameOf(ParcelasProcessoDTO.ConvenioConta_Proc), "convênio")
            dicionario.Add(NameOf(ParcelasProcessoDTO.CodPesNovoBeneficiario_proc), "novo beneficiário (parametrizável pela tela de contas a pagar)")

            Return dicionario

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Compares the emission type exactly, without lowercasing, so only that exact spelling and
    ''' casing qualifies. For it, payment forms 16, 17, 21, 22 and 35 count as a tax.
    ''' </summary>
    Private Function VerificarProcessoEhTributo(ByVal parcela As ParcelasProcessoDTO) As Boolean

        Try

            If parcela.TipoChq_Proc = "débito eletrônico" Then
                Select Case Dbl(parcela.TipoPagParc_Proc)
                    Case 16, 17, 21, 22, 35
                        Return True
                End Select
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when TributoVincProc has at least one row for this company, obra, process and
    ''' parcel. Numeric keys pass through Dbl so they enter the SQL as numbers. Single quotes in the
    ''' obra are doubled so the text literal stays closed.
    ''' </summary>
    Private Function VerificarProcessoVinculadoTributo(ByVal parcela As ParcelasProcessoDTO) As Boolean

        Dim script = New StringBuilder
        Dim dac = New SqlClientEntity

        Try

            script.AppendLine($"SELECT NumTri_tvp
                            FROM TributoVincProc
                            WHERE Empresa_tvp = {Dbl(parcela.Empresa_Proc)}
                                AND ObraProc_tvp = '{Replace(parcela.Obra_Proc, "'", "''")}'
                                AND NumProc_tvp = {Dbl(parcela.Num_Proc)}
                                AND NumParcProc_tvp = {Dbl(parcela.NumParc_Proc)}")

            Return dac.LoadSqlRecordset(script.ToString(), , UAUADODB.CommandTypeEnum.adCmdStoredProc).RecordCount > 0

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads the parcels of the given company and obra whose process number appears in the
    ''' comma-separated processos text, keeping only parcels not yet in a group. Each kept row
    ''' becomes a ParcelasProcessoDTO in which nulls are replaced by fixed defaults.
    ''' </summary>
    Private Function DadosProcessoParaValidacoes(ByVal empresa As Short, ByVal obra As String, ByVal processos As String) As List(Of ParcelasProcessoDTO)

        Dim script = New StringBuilder
        Dim dac = New SqlClientEntity
        Dim dt As DataTable
        Dim parcelas As New List(Of ParcelasProcessoDTO)
        Dim parcelaDto As ParcelasProcessoDTO

        Try
            ' Each item is trimmed of spaces and single quotes and converted with Dbl, so quoted
            ' or spaced input becomes a plain numeric list. Example: "'12', 15" becomes "12,15"
            ' for the IN clause.
            Dim listaProcessos = String.Join(",", processos.Split(","c).Select(Function(p) Dbl(p.Trim().Trim("'"c))))

            ' When a parcel has no emission type, the company's tax row with Num_tri -1 and
            ' Tipo_tri 0 supplies TipoEmissao_tri instead. The LEFT JOINs keep parcels that have
            ' no sale link or parameter record. A null or blank Grupo_Proc limits the result to
            ' ungrouped parcels.
            script.AppendLine($"SELECT
                                Parc_Proc.ChqNome_Proc,
                                Parc_Proc.DtPagParc_Proc,
                                Parc_Proc.BanContParc_Proc,
                                Parc_Proc.Conta_Proc,
                                Dados_Proc.TipoDoc_Proc,
                                CASE COALESCE(Parc_Proc.TipoChq_Proc, '')
                                    WHEN '' THEN trib.TipoEmissao_tri
                                    ELSE Parc_Proc.TipoChq_Proc
                                END AS TipoChq_Proc,
                                Dados_Proc.CodForn_Proc,
                                Parc_Proc.TipoPagParc_Proc,
                                Parc_Proc.StatusBoleto_Proc,
                                Parc_Proc.CodigoBarra_Proc,
                                Parc_Proc.CategMovFin_Proc,
                                Parc_Proc.Grupo_Proc,
                                Parc_Proc.Empresa_Proc,
                                Parc_Proc.Obra_Proc,
                                Parc_Proc.Num_Proc,
                                Parc_Proc.CodPesNovoBeneficiario_proc,
                                Parc_Proc.NumParc_Proc,
                                COALESCE(ConvenioConta_Proc, '') AS ConvenioConta_Proc,
                                VincProcVend.Venda_Vpv,
                                COALESCE(DadosProcParam.TipoFolha_ProcPar, 0) AS TipoFolha_ProcPar,
                                DadosProcParam.Adiantamento_ProcPar,
                                VlDocFisc_Proc
                            FROM Parc_Proc
                            INNER JOIN Dados_Proc
                                ON Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc
                                AND Parc_Proc.obra_Proc = Dados_Proc.Obra_Proc
                                AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                            LEFT JOIN VincProcVend
                                ON Parc_Proc.Empresa_proc = VincProcVend.EmpresaProc_Vpv
                                AND Parc_Proc.Num_Proc = VincProcVend.Proc_Vpv
                                AND Parc_Proc.Obra_Proc = VincProcVend.ObraProc_Vpv
                            LEFT JOIN DadosProcParam
                                ON Parc_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar
                                AND Parc_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar
                                AND Parc_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar
                            LEFT JOIN Tributo AS trib
                                ON trib.Empresa_tri = Parc_Proc.Empresa_proc
                                AND trib.Num_tri = -1
                                AND trib.Tipo_tri = 0
                            WHERE Parc_Proc.Empresa_Proc = {empresa}
                            AND Parc_Proc.Obra_Proc = '{Replace(obra, "'", "''")}'
                            AND Parc_Proc.Num_Proc IN ({listaProcessos})
                            AND (Parc_Proc.Grupo_Proc IS NULL
                                OR RTRIM(LTRIM(Parc_Proc.Grupo_Proc)) = '')")

            ' Only the first table of the converted recordset is read.
            dt = Talledex.UAU.Comp.MetodosGerais.ConverterRecordSetToDataSet(dac.LoadSqlRecordset(script.ToString(), , UAUADODB.CommandTypeEnum.adCmdStoredProc)).Tables(0)

            For Each row As DataRow In dt.AsEnumerable()

                ' Rows with no parameter record or a false advance flag are always kept. Advance
                ' processes are kept only when their fiscal-document value is above zero.
                If IsDBNull(row("Adiantamento_ProcPar")) OrElse Not row("Adiantamento_ProcPar") OrElse
                    (CBool(row("Adiantamento_ProcPar")) AndAlso row("VlDocFisc_Proc") > 0) Then

                    parcelaDto = New ParcelasProcessoDTO
                    With parcelaDto

                        ' These defaults matter downstream: numeric codes get 0, strings get empty
                        ' text, the date gets Date.MinValue, and StatusBoleto_Proc and
                        ' TipoDoc_Proc get -1. The emission-type check treats -1 in
                        ' StatusBoleto_Proc as an unchosen payment type.
                        .BanContParc_Proc = If(row("BanContParc_Proc") Is System.DBNull.Value, 0, row("BanContParc_Proc"))
                        .CategMovFin_Proc = If(row("CategMovFin_Proc") Is System.DBNull.Value, "", CStr(row("CategMovFin_Proc")))
                        .ChqNome_Proc = If(row("ChqNome_Proc") Is System.DBNull.Value, "", CStr(row("ChqNome_Proc")))
                        .CodForn_Proc = If(row("CodForn_Proc") Is System.DBNull.Value, 0, row("CodForn_Proc"))
                        .CodigoBarra_Proc = If(row("CodigoBarra_Proc") Is System.DBNull.Value, "", CStr(row("CodigoBarra_Proc")))
                        .CodPesNovoBeneficiario_proc = If(row("CodPesNovoBeneficiario_Proc") Is System.DBNull.Value, 0, row("CodPesNovoBeneficiario_Proc"))
                        .Conta_Proc = If(row("Conta_Proc") Is System.DBNull.Value, "", CStr(row("Conta_Proc")))
                        .ConvenioConta_Proc = If(row("ConvenioConta_Proc") Is System.DBNull.Value, "", CStr(row("ConvenioConta_Proc")))
                        .DtPagParc_Proc = If(row("DtPagParc_Proc") Is System.DBNull.Value, Date.MinValue, row("DtPagParc_Proc"))
                        .Empresa_Proc = If(row("Empresa_Proc") Is System.DBNull.Value, 0, row("Empresa_Proc"))
                        .Grupo_Proc = If(row("Grupo_Proc") Is System.DBNull.Value, "", CStr(row("Grupo_Proc")))
                        .NumParc_Proc = If(row("NumParc_Proc") Is System.DBNull.Value, 0, row("NumParc_Proc"))
                        .Num_Proc = If(row("Num_Proc") Is System.DBNull.Value, 0, row("Num_Proc"))
                        .Obra_Proc = If(row("Obra_Proc") Is System.DBNull.Value, "", CStr(row("Obra_Proc")))
                        .TipoChq_Proc = If(row("TipoChq_Proc") Is System.DBNull.Value, "", CStr(row("TipoChq_Proc")))
                        .TipoPagParc_Proc = If(row("TipoPagParc_Proc") Is System.DBNull.Value, "", CStr(row("TipoPagParc_Proc")))
                        ' A null sale link becomes 0, which the grouping check reads as a parcel
                        ' not tied to a sale.
                        .Venda_Vpv = If(row("Venda_Vpv") Is System.DBNull.Value, 0, row("Venda_Vpv"))
                        .StatusBoleto_Proc = If(row("StatusBoleto_Proc") Is System.DBNull.Value, -1, row("StatusBoleto_Proc"))
                        .TipoDoc_Proc = If(row("TipoDoc_Proc") Is System.DBNull.Value, -1, row("TipoDoc_Proc"))

                        ' The query already coalesces TipoFolha_ProcPar to 0, so a value is
                        ' normally present. When it is null, the property keeps the DTO's own
                        ' default.
                        If Not IsDBNull(row("TipoFolha_ProcPar")) Then
                            .TipoFolha_ProcPar = CInt(row("TipoFolha_ProcPar"))
                        End If

                    End With

                    parcelas.Add(parcelaDto)

                End If

            Next

            ' Rows filtered out by the advance rule are absent from the list, so the validations
            ' never see them.
            Return parcelas

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#End Region

End Class
