' Validates a freight process due date for a quotation, reads the suppliers attached to a
' quotation, and picks the cheapest way to split a quotation's items among suppliers. It also
' reads freight totals and quotation stage. ValidarDataVencProcFrete runs its checks in a fixed
' order and returns at the first one that fails; the anticipation check comes last and goes
' through ValidarAntecedenciaDataParcelaFrete. IdentificarCombinacaoDaMelhorCompra calls
' VerificarValorMelhorCompra several times to price the options, and only its final call has
' preencherListaInsumosSelecionados set. That call fills the shared
' ListaInsumosComFornecedoresEscolhidos that is returned, so that call has to run last. The
' pricing runs share state through each supplier's FreteUtilizado flag, which every run resets at
' its start.
Option Explicit On
Imports UAU.Infra.WcfHelpers
Imports UAU.Interfaces.Infra
Imports System.Linq
Imports UAU.Dal.Interfaces
Imports UAU.Dal.Contracts.Pessoas
Imports UAU.Dal.Contracts.RequisicoesCompra
Imports UAU.Pessoas.Services
Imports UAU.RequisicoesCompra.Repositorio.RecebeParametroCotacaoGeralEncerrada
Imports UAU.RequisicoesCompra.Servico
Imports UAU.Helpers.Utils
Imports UAU.Helpers.Criptografia.Utils
Imports UAU.Api.Client.Core
Imports UAU.Api.Client.Core.Enums
Imports UAU.DocumentosDigitais.Servico.Services.DocDigitais
Imports System.ComponentModel.DataAnnotations
Imports UAU.Api.Client.Core.AdmUsuarios
Imports System.Net.Http
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class GerCotacao

    ''' <summary>
    ''' Reads the transport row for this company, quotation, supplier and payment condition. It then
    ''' fails on the first broken rule, checked in this order: a closed month, a date before today,
    ''' and too little anticipation. If no freight row exists, it skips every check and reports
    ''' success.
    ''' </summary>
    Public Function ValidarDataVencProcFrete(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Integer, ByVal codForn As Integer, ByVal tipoServico As Boolean, ByVal condPgto As Integer) As ResultadoExecucao
        Try
            Dim rs_1 As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim instrucaoSql As String
            Dim nomeEmpresa As String
            Dim nomeObra As String = ""
            Dim nomeFornecedor As String
            Dim mensagem As String
            Dim dataVencTransp As Date
            Dim resultado As New ResultadoExecucao
            Dim transporteDal As New Transporte
            Dim transporteSi As New TranspSi
            Dim empresaDal As New GerEmpresas
            Dim obraDal As New GerObras
            Dim voltaDal As New GerVolta
            Dim pessoasDal As New GerPessoas
            Dim gerPermissoesDal As New GerPermissoes
            Dim gerRequisicaoCompraDal As New GerRequisicaoCompra


            ' Starts as failure so every early Return carries Sucesso = False; only falling
            ' through to the end marks success.
            resultado.Sucesso = False

            Dim exibirMsg As Boolean = True
            ' All four keys are in the filter, so CondPag_trans in the row equals condPgto; only
            ' the first row returned is examined.
            instrucaoSql = " SELECT DataVenc_Trans, CodEmp_Trans, CondPag_trans FROM Transporte " & _
                           " WHERE Empresa_Trans = " & empresa & " AND NumCot_Trans = " & cotacao & _
                           " AND CodForn_trans = " & codForn & " AND CondPag_trans = " & condPgto

            rs_1 = transporteDal.LoadSqlRecordset(instrucaoSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            If Not rs_1.EOF Then

                dataVencTransp = CDate(rs_1.Fields("DataVenc_Trans").Value)

                ' The SI record found here can supply the obra when the caller passed none.
                transporteSi = gerRequisicaoCompraDal.ConsultaSITransporte(empresa, cotacao, codForn, CInt(rs_1.Fields("CondPag_trans").Value))
                nomeFornecedor = pessoasDal.ConsultarDescricaoPessoa(CInt(rs_1.Fields("CodEmp_trans").Value))

                nomeEmpresa = empresaDal.ConsultarDescricaoEmpresa(empresa)
                If obra <> "" Then
                    nomeObra = obraDal.ConsultarDescricaoObra(empresa, obra)
                End If

                ' A borrowed obra sets exibirMsg to False so the obra is cleared again after the
                ' closed-month check; the closed-month message still shows it, but the later
                ' checks and messages run with an empty obra.
                If Not transporteSi.DefaultView.EOF Then
                    If obra = "" Then
                        obra = transporteSi.Obra_TransSi
                        exibirMsg = False
                        nomeObra = obraDal.ConsultarDescricaoObra(empresa, obra)
                    End If

                    'Prevalece a configuração que está na obra
                    If (Not tipoServico) AndAlso RetornaControlaEstoqueDaCotacao(empresa, obra, cotacao) = 0 AndAlso obraDal.VerificarFechamentoAutomatico(empresa, obra) Then
                        ' Reached only for non-service quotations whose stock-control flag is 0
                        ' and whose obra closes automatically. The month is tested as day 01 of
                        ' the due date's month and year, built day-first, so any due day in a
                        ' closed month fails.
                        If voltaDal.RealizouFechamento(GerVolta.TipoVolta.Mes, empresa, obra, CDate("01/" & Format(dataVencTransp, "MM/yyyy")), False) Then
                            mensagem = "A data de vencimento do processo de frete está para um mês que já foi encerrado para a obra. " &
                               "Considerando que a  obra está  configurada  para  apropriação  por data  de pagamento,  " &
                               "é necessário  que  a data  de  vencimento  esteja  associada  a um mês  atualmente  aberto. " &
                               "Por favor,  retorne à tela de manutenção  do frete e ajuste a data de vencimento conforme necessário. " & vbNewLine &
                               "Empresa: " & empresa & " - " & nomeEmpresa & vbNewLine

                            If obra <> "" Then
                                mensagem = mensagem & "Obra: " & obra & " - " & nomeObra & vbNewLine
                            End If

                            mensagem = mensagem & "Cotação: " & cotacao &
                                                  vbNewLine & "Fornecedor: " & rs_1.Fields("CodEmp_trans").Value & " - " & nomeFornecedor &
                                                  vbNewLine &
                                                  "Data de vencimento: " & dataVencTransp &
                                                  vbNewLine & vbNewLine
                            resultado.Mensagem = mensagem
                            Return resultado
                        End If
                    End If

                    If Not exibirMsg Then
                        obra = ""
                    End If
                End If

                ' Both dates are formatted and re-parsed to drop the time part, so a due date
                ' equal to today passes and only earlier days fail.
                If CDate(dataVencTransp.ToString("dd/MM/yyyy")) < CDate(Date.Now.ToString("dd/MM/yyyy")) Then
                    mensagem = "Data de vencimento do processo de frete não pode ser anterior à data de hoje!" & vbNewLine &
                            "Empresa: " & empresa & " - " & nomeEmpresa & vbNewLine

                    If obra <> "" Then
                        mensagem = mensagem & "Obra: " & obra & " - " & nomeObra & vbNewLine
                    End If

                    mensagem = mensagem & "Cotação: " & cotacao &
                                          vbNewLine & "Fornecedor: " & rs_1.Fields("CodEmp_trans").Value & " - " & nomeFornecedor &
                                          vbNewLine &
                                          "Data de vencimento: " & dataVencTransp &
                                          vbNewLine & vbNewLine
                    resultado.Mensagem = mensagem
                    Return resultado
                End If

                ' Users with alteration rights on FIDATAPROC skip the anticipation rule entirely.
                Dim permissaoFIDATAPROC As Seguranca.ValidadePermissao = gerPermissoesDal.UsuarioPossuiPermissao(UAUInfra.ContextoSeguranca.UsuarioUAU, ProgramasPermUAU.FIDATAPROC, EnumPermissaoUAU.Alteracao)
                If Not permissaoFIDATAPROC.TemPermissao Then
                    ' Holiday type 1 is passed, and the supplier code is taken from the freight
                    ' row rather than from codForn.
                    resultado = ValidarAntecedenciaDataParcelaFrete(empresa, obra, cotacao, 1, dataVencTransp, rs_1.Fields("CodEmp_trans").Value)
                    If resultado.Sucesso = False Then
                        Return resultado
                    End If
                End If
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Estoque_temp from the ItensCot_temp row loaded for company, obra and quotation.
    ''' ValidarDataVencProcFrete compares this value with 0 to decide whether the closed-month rule
    ''' applies.
    ''' </summary>
    Public Function RetornaControlaEstoqueDaCotacao(ByVal empresa As Int16, ByVal obra As String, cotacao As Int32) As Byte
        Dim itensCotTemp As New ItensCot_temp
        Try

            itensCotTemp.Query.AddResultColumn("Estoque_temp")
            itensCotTemp.Where.Empresa_temp.Value = empresa
            itensCotTemp.Where.Obra_temp.Value = obra
            itensCotTemp.Where.Cotacao_temp.Value = cotacao

            ' The three Where values are combined with AND.
            itensCotTemp.Query.Load("AND")

            RetornaControlaEstoqueDaCotacao = itensCotTemp.Estoque_temp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the earliest due date allowed, today plus N days adjusted by RetornaDataUtil, and
    ''' fails when dataVencimento falls before it. The failure message includes N, the computed
    ''' minimum and the supplier name.
    ''' </summary>
    Public Function ValidarAntecedenciaDataParcelaFrete(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Integer, ByVal tipoFeriado As Byte, ByVal dataVencimento As Date, ByVal fornFrete As Integer) As ResultadoExecucao
        Try
            Dim rs As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim resultado As New ResultadoExecucao
            Dim configEmpresasDal As New ConfigEmpresas
            Dim mensagem As String
            Dim sql As String
            Dim nDiasAntecip As Long
            Dim dataMinimaPermitida As Date
            Dim gerConfigGerais As New GerConfiguracoesUAU
            Dim tpVencimentoDal As New GerTipoVencimento
            Dim empresaDal As New GerEmpresas
            Dim obraDal As New GerObras
            Dim fornFreteDal As New GerPessoas
            resultado.Sucesso = False

            ' A company-specific 'WNAntecipProc' row takes precedence; without one, the general
            ' 'NAntecipProc' setting supplies the number of days.
            sql = "SELECT * FROM ConfigEmpresas WHERE Configuracao_cfg = 'WNAntecipProc' AND CodEmp_cfg = " & empresa
            rs = configEmpresasDal.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            If rs.EOF Then
                nDiasAntecip = CLng(gerConfigGerais.ConsultaTodosConfigGerais("NAntecipProc").Valor_cfg)
            Else
                nDiasAntecip = CLng(rs.Fields("valor_cfg").Value)
            End If

            'Verificando o dia menor que pode ser usado baseado na quantidade de dia de antecipação
            dataMinimaPermitida = Date.Now
            ' Today plus N days, cut to the date only, is handed to RetornaDataUtil with the
            ' holiday type and company. For example, with N = 2 a call made on the 10th asks about
            ' the 12th, and the returned day becomes the minimum.
            dataMinimaPermitida = tpVencimentoDal.RetornaDataUtil(Date.Parse(DateTime.Now.AddDays(nDiasAntecip).ToString("dd/MM/yyyy")), tipoFeriado, empresa, "", 0)

            ' Compared at day precision, so a due date equal to the minimum passes.
            If CDate(dataVencimento.ToString("dd/MM/yyyy")) < CDate(dataMinimaPermitida.ToString("dd/MM/yyyy")) Then

                mensagem = "Data de Vencimento não permitida." & vbNewLine &
                            "Processo de Frete." & vbNewLine & vbNewLine &
                            "O Processo de Pagamento deve ser gerado com " & Trim(nDiasAntecip) & " dia(s) de antecedência." & vbNewLine & vbNewLine &
                            "Empresa: " & empresa & " - " & empresaDal.ConsultarDescricaoEmpresa(empresa) & vbNewLine

                If obra <> "" Then
                    mensagem = mensagem & "Obra: " & obra & " - " & obraDal.ConsultarDescricaoObra(empresa, obra) & vbNewLine
                End If

                mensagem = mensagem & "Cotação: " & cotacao &
                                      vbNewLine & "Data de vencimento: " & dataVencimento &
                                      vbNewLine & "Data mínima permitida: " & Format(dataMinimaPermitida, "dd/MM/yyyy") &
                                      vbNewLine & "Fornecedor: " & fornFrete & " - " & fornFreteDal.ConsultarDescricaoPessoa(fornFrete)
                resultado.Mensagem = mensagem
                Return resultado
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the distinct suppliers of a quotation with their status on the quotation and their
    ''' person code, name, e-mail and active flag. The loaded Cotacao object is returned for the
    ''' caller to read row by row.
    ''' </summary>
    Public Function ConsultarFornecedoresPorCotacao(codigoEmpresa As Integer, codigoCotacaoGeral As Integer, codigoCotacaoEspecifica As Integer) As Cotacao
        Dim cotacaoDal As New Cotacao
        Try
            With cotacaoDal
                .Query.AddResultColumn("Empresa_cot")
                .Query.AddResultColumn("NumCotG_cot")
                .Query.AddResultColumn("StatusWeb_cotForn")

                .Query.AddResultColumn("Cod_pes")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Email_pes")

                .Query.AddResultColumn("AtInat_pes")

                .Query.Distinct = True

                ' Items are joined on company and quotation number, giving one row per item with
                ' its supplier.
                .Joins.Add("ItensCotacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensCotacao").Empresa_cot.JoinColumn = "Empresa_item"
                .Joins("ItensCotacao").Num_cot.JoinColumn = "NumCot_item"


                .Joins.Add("CotacaoForn", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CotacaoForn").Empresa_cot.JoinColumn = "Empresa_cotForn"
                .Joins("CotacaoForn").Num_cot.JoinColumn = "NumCot_cotForn"
                ' Each item row is paired with the supplier-quote row of that same item's supplier
                ' through CodForn_cotForn = CodForn_item.
                .Joins("CotacaoForn").AddJoinCondition(.Joins("ItensCotacao"),
                  _ItensCotacao.Parameters.CodForn_item, WhereParameter.Operand.IGUAL).JoinColumn = "CodForn_cotForn"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_cot.JoinColumn = "Codigo_emp"

                ' Left join, so a supplier row remains even without a matching person; its name,
                ' e-mail and active flag then come back null.
                .Joins.Add("pessoas", JoinParameter.enumJoinType.LeftJoin)
                .Joins("pessoas").AddJoinCondition(.Joins("ItensCotacao"),
                _ItensCotacao.Parameters.CodForn_item, WhereParameter.Operand.IGUAL).JoinColumn = "Cod_pes"

                ' A specific quotation number filters on NUM_COT alone. Otherwise the general
                ' number is matched against NumCotG_cot, falling back to NUM_COT when that is
                ' null. For example, 50 matches quotations grouped under general 50 and also a
                ' standalone quotation 50 with no general number.
                If codigoCotacaoEspecifica > 0 Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(NUM_COT)",
                       SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacaoEspecifica)

                Else
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(CASE WHEN  numCotG_cot IS NULL THEN NUM_COT ELSE numCotG_cot END)",
                                                  SqlDbType.Int, WhereParameter.Operand.IGUAL, codigoCotacaoGeral)
                End If

                .Where.Empresa_cot.Value = codigoEmpresa
                .Query.Distinct = True
                .Query.Load("AND")
            End With

            Return cotacaoDal

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prices three options: a mixed purchase started from each item, each supplier alone, and then
    ''' the winner again with the selection list filled. The first supplier's item list is the
    ''' reference for every run. FreteUtilizado flags on the suppliers are changed along the way.
    ''' </summary>
    Public Function IdentificarCombinacaoDaMelhorCompra(ByRef fornecedores As FornecedorMapaCot(),
                                                        analisarCompraComFornecedorUnico As Boolean) As InsumoMapaCot()
        Try
            Dim fornecedor = fornecedores(0)

            ' With no items, the empty reference array is returned as is and the selection list is
            ' not rebuilt.
            If fornecedor.listaInsumos.Length = 0 Then
                Return fornecedor.listaInsumos
            End If

            Dim valorMenorCompra As Double
            Dim codigoInsumoMenorCompra As Integer
            If Not analisarCompraComFornecedorUnico Then
                For Each insumo In fornecedor.listaInsumos.ToList()
                    Dim valorCompra = VerificarValorMelhorCompra(insumo.Sequencia,
                                                                 fornecedor.listaInsumos, fornecedores, True, False)

                    ' Zero stands for "no value yet", so the first result is always taken. For
                    ' example, runs costing 300, 280 and 310 leave 280 and that item's Sequencia.
                    If valorCompra < valorMenorCompra Or valorMenorCompra = 0 Then
                        valorMenorCompra = valorCompra
                        codigoInsumoMenorCompra = insumo.Sequencia
                    End If
                Next
            Else
                ' In single-supplier mode the mixed pass is skipped, and MaxValue lets the first
                ' supplier win; codigoInsumoMenorCompra then stays 0.
                valorMenorCompra = Double.MaxValue
            End If

            ' One-element array reused so each supplier can be priced on its own.
            Dim fornecedoresTmp(0) As FornecedorMapaCot

            Dim fornecedorComMenorCompra As Boolean = False
            Dim indiceFornecedor As Integer = -1
            For i = 0 To fornecedores.Length - 1
                If fornecedores(i) IsNot Nothing Then
                    fornecedoresTmp(0) = fornecedores(i)
                    ' With a single supplier, VerificarValorMelhorCompra makes no comparisons, so
                    ' the result is that supplier's item totals plus its freight as counted there.
                    Dim valorMenorCompraPorFornecedor = VerificarValorMelhorCompra(1,
                             fornecedor.listaInsumos, fornecedoresTmp, False, False)
                    ' A supplier replaces the best value only when strictly cheaper and, outside
                    ' single-supplier mode, positive. For example, if the mixed best is 500, a
                    ' supplier alone at 480 wins, and another at 490 then loses to 480.
                    If (valorMenorCompraPorFornecedor > 0 Or analisarCompraComFornecedorUnico) AndAlso
                         (valorMenorCompraPorFornecedor < valorMenorCompra Or valorMenorCompra = 0) Then
                        valorMenorCompra = valorMenorCompraPorFornecedor
                        indiceFornecedor = i
                        fornecedorComMenorCompra = True
                    End If
                End If
            Next

            ' The winning option is priced again with filling on: the single supplier from
            ' sequence 1, or the mixed run from its best starting item in ascending order, as in
            ' the first pass.
            If fornecedorComMenorCompra Then
                fornecedoresTmp(0) = fornecedores(indiceFornecedor)
                Dim valorMenorCompraPorFornecedor = VerificarValorMelhorCompra(1,
                             fornecedor.listaInsumos, fornecedoresTmp, True, True)
            Else
                VerificarValorMelhorCompra(codigoInsumoMenorCompra, fornecedor.listaInsumos, fornecedores, True, True)
            End If

            ' Returns the class-level list that the final call has just filled.
            Return ListaInsumosComFornecedoresEscolhidos


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Identifica o melhor valor de compra entre fornecedores
    ''' </summary>
    ''' <param name="sequenciaInicial"></param>
    ''' <param name="insumos"></param>
    ''' <param name="fornecedores"></param>
    ''' <param name="crescente"></param>
    ''' <param name="preencherListaInsumosSelecionados"></param>
    ''' <returns>Retorna o valor da melhor compra</returns>
    ''' <remarks></remarks>
    Public Function VerificarValorMelhorCompra(sequenciaInicial As Integer, insumos As InsumoMapaCot(), fornecedores As FornecedorMapaCot(), crescente As Boolean,
                                                 preencherListaInsumosSelecionados As Boolean) As Double
        Try
            Dim encontrouInsumoInicial As Boolean = False
            Dim encontrouFim As Boolean = False
            Dim valorMelhorCompra As Double = 0
            Dim indexInsumo As Integer = 0
            Dim fornecedorComMelhorPrecoPorInsumo As Integer
            Dim menorValor As Double
            Dim valorDoInsumo As Double
            Dim codigoInsumo As String
            Dim codigoMenorFornecedor As Integer

            ' The selection list is sized to the item count and filled by item index as items are
            ' visited.
            If preencherListaInsumosSelecionados Then
                ReDim ListaInsumosComFornecedoresEscolhidos(insumos.Length - 1)
            End If

            ' Clearing the flags makes every supplier's freight count again for this run.
            For i = 0 To fornecedores.Length - 1
                fornecedores(i).FreteUtilizado = False
            Next

            ' Walks the items in a circle from the one whose Sequencia equals sequenciaInicial,
            ' wrapping at either end, until it gets back there. For example, with four items and
            ' the start at index 2 ascending, the order is 2, 3, 0, 1.
            While Not encontrouFim
                If insumos(indexInsumo).Sequencia = sequenciaInicial Then
                    encontrouInsumoInicial = True
                End If

                If encontrouInsumoInicial Then
                    fornecedorComMelhorPrecoPorInsumo = 0
                    valorDoInsumo = 0
                    menorValor = 0
                    codigoInsumo = insumos(indexInsumo).CodigoInsumo

                    ' Supplier 0 is the default best for each item; its index was reset to 0 just
                    ' above.
                    menorValor = fornecedores(0).consultarInsumo(codigoInsumo).Total + fornecedores(0).valorFrete

                    For j = 1 To fornecedores.Length - 1
                        valorDoInsumo = fornecedores(j).consultarInsumo(codigoInsumo).Total + fornecedores(j).valorFrete

                        ' A strictly lower positive total takes over. On equal totals the supplier
                        ' with the lower freight wins, and since a supplier whose freight is
                        ' already counted reports 0, ties lean toward suppliers already chosen.
                        If menorValor > valorDoInsumo And valorDoInsumo > 0 Then
                            fornecedorComMelhorPrecoPorInsumo = j
                            menorValor = valorDoInsumo
                        ElseIf menorValor = valorDoInsumo And
                                fornecedores(fornecedorComMelhorPrecoPorInsumo).valorFrete > fornecedores(j).valorFrete Then
                            fornecedorComMelhorPrecoPorInsumo = j
                        End If
                    Next

                    ' valorFrete reads 0 once FreteUtilizado is set, so freight counts only on the
                    ' first item taken from a supplier. With items of totals 100 and 50 and freight
                    ' 10, that supplier scores 110 and 50, so the run total is 160.
                    valorMelhorCompra = valorMelhorCompra + menorValor
                    ' Marks the chosen supplier so its later items add no freight.
                    fornecedores(fornecedorComMelhorPrecoPorInsumo).FreteUtilizado = True

                    If preencherListaInsumosSelecionados Then
                        ListaInsumosComFornecedoresEscolhidos(indexInsumo) = insumos(indexInsumo)
                        ListaInsumosComFornecedoresEscolhidos(indexInsumo).CodigoFornecedorEscolhido = fornecedores(fornecedorComMelhorPrecoPorInsumo).CodigoFornecedor
                    End If

                    ' After each item the running mixed total is compared with
                    ' CalcularMenorValorCompraPorFornecedor over the same stretch. When that value
                    ' is lower it replaces the total, every item filled so far is reassigned to
                    ' codigoMenorFornecedor, and only that supplier keeps its freight flag set.
                    If fornecedores.Length > 1 Then
                        Dim melhorValorComFornUnico = CalcularMenorValorCompraPorFornecedor(sequenciaInicial, insumos, fornecedores, crescente, indexInsumo, codigoMenorFornecedor)
                        If valorMelhorCompra > melhorValorComFornUnico Then
                            valorMelhorCompra = melhorValorComFornUnico
                            Dim compraRegistradaParaFornecedorUnico As New InsumoMapaCot
                            If preencherListaInsumosSelecionados Then
                                For Each insumo In ListaInsumosComFornecedoresEscolhidos
                                    If insumo IsNot Nothing Then
                                        insumo.CodigoFornecedorEscolhido = codigoMenorFornecedor
                                    End If
                                Next
                            End If

                            For j = 0 To fornecedores.Length - 1
                                If codigoMenorFornecedor = fornecedores(j).CodigoFornecedor Then
                                    fornecedores(j).FreteUtilizado = True
                                Else
                                    fornecedores(j).FreteUtilizado = False
                                End If
                            Next
                        End If
                    End If
                End If

                ' Ascending runs step forward and descending runs step back, each wrapping around
                ' the array.
                If crescente Then
                    indexInsumo = indexInsumo + 1
                    If indexInsumo = insumos.Length Then indexInsumo = 0
                Else
                    indexInsumo = indexInsumo - 1
                    If indexInsumo = -1 Then indexInsumo = insumos.Length - 1
                End If

                ' Checked after stepping, so the loop ends exactly when the walk comes back to the
                ' starting item.
                If encontrouInsumoInicial And insumos(indexInsumo).Sequencia = sequenciaInicial Then
                    encontrouFim = True
                End If
            End While

            Return valorMelhorCompra

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums Valor_trans over the freight rows for this company, quotation, payment condition and
    ''' supplier. For example, rows of 30 and 20 give 50. No rows or a null sum give 0.
    ''' </summary>
    Public Function ConsultarValorDoFretePorFornecedor(codigoEmpresa As Integer, codigoCotacao As Integer,
                                                       condicaoDePagamento As Integer, codigoFornecedor As Integer) As Double
        Dim transporteDal = New Transporte()
        Try
            With transporteDal
                .Aggregate.Valor_trans.Function = AggregateParameter.Func.Sum
                .Aggregate.Valor_trans.Alias = "Valor_trans"

                .Where.Empresa_Trans.Value = codigoEmpresa
                .Where.Numcot_trans.Value = codigoCotacao
                .Where.CondPag_trans.Value = condicaoDePagamento
                .Where.CodForn_trans.Value = codigoFornecedor
                .Query.Load("AND")

                If transporteDal.RowCount = 0 Then
                    Return 0
                End If

                If transporteDal.IsColumnNull("Valor_trans") Then
                    Return 0
                End If

                Return .Valor_trans
            End With
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the smallest Status_cot among the quotations grouped under the general number and
    ''' returns True only when that minimum is 0. It returns False when nothing is loaded.
    ''' </summary>
    Public Function CotacaoGeralEstagioCriada(codigoCotacaoGeral As Integer) As Boolean
        Dim cotacaoDal = New Cotacao()
        Try
            With cotacaoDal
                .Aggregate.Status_cot.Function = AggregateParameter.Func.Min
                .Aggregate.Status_cot.Alias = "Status_Cot"

                .Where.NumCotG_cot.Value = codigoCotacaoGeral
                .Query.Load("AND")

                If cotacaoDal.RowCount = 0 Then
                    Return False
                End If

                Return IIf(.Status_cot = 0, True, False)
            End With
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Status_cot of the quotation loaded for this number and company.
    ''' </summary>
    Public Function RetornaEstagiodaCotacao(codigoCotacao As Integer, codigoEmpresa As Integer) As Byte
        Dim cotacaoDal = New Cotacao()
        Try
            With cotacaoDal
                .Query.AddResultColumn("Status_cot")
                .Where.Num_cot.Value = codigoCotacao
                .Where.Empresa_cot.Value = codigoEmpresa
                .Query.Load("AND")
                Return .Status_cot
            End With
        Catch
            Throw
        End Try
    End Function

End Class
