' Adds GerBoleto members for numbering, lookups, settings and batch printing. Split-history rows
' and boleto fee numbers take their numbers from GerNumControl. Fee numbers come from a counter
' per obra and sale and are redrawn while TaxaBoleto already holds them. SQL lookups return data
' for a sale's boletos, and small readers turn company or general settings into flags, day counts,
' percentages, the boleto password and the notices shown on the boleto avulso screen.
' ImprimirCarneIntermediario parses '~' and '|' separated text, sorts the groups, prints chunks of
' at most 120 boletos through ServicoPJBank and builds a sorted log, dropping its temporary table
' in Finally.
Imports System.IO
Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Cobranca.Services.Dto
Imports Talledex.UAU.Utils.Excel
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Cobranca.Services.Fabricas
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Cobranca.Services.Helpers

Namespace Boletos
    Partial Public Class GerBoleto
        Implements IDisposable


        ''' <summary>
        ''' Stores one rateio record for a confirmed boleto. A fresh Num_bcs is drawn from the
        ''' BOLETOCONFIRMADOSPLIT counter, the arguments are copied into a
        ''' BoletoConfirmadoSplitInfo, and the BoletoConfirmadoSplit repository inserts it.
        ''' </summary>
        Public Sub InserirHistoricoDeRateio(codigoPessoa As Integer, seuNumero As String, numeroBoleto As Integer, banco As Short, agencia As String, conta As String,
                                            tipoRateio As Short, valor As Double, valorLiquido As Double)
            Dim boletoConfSplit = New BoletoConfirmadoSplitInfo
            Dim boletoConfSplitRepos = New BoletoConfirmadoSplit
            Try
                'INFO: Gerando novo código com numerador.
                Using gerNumControl As New GerNumControl
                    ' The Using block disposes the number generator as soon as the number is
                    ' drawn. 0 is passed where RetornaNumeroTaxaBoleto passes a company.
                    boletoConfSplit.Num_bcs = gerNumControl.GeraNumControl("BOLETOCONFIRMADOSPLIT", 0)
                End Using

                boletoConfSplit.CodPes_bcs = codigoPessoa
                ' Long.Parse runs after GeraNumControl has already been called, so a non-numeric
                ' seuNumero throws at that point and nothing is inserted.
                boletoConfSplit.SeuNum_bcs = Long.Parse(seuNumero)
                boletoConfSplit.NumBol_bcs = numeroBoleto
                boletoConfSplit.TipoRateio_bcs = tipoRateio
                boletoConfSplit.Agencia_bcs = agencia
                boletoConfSplit.Banco_bcs = banco
                boletoConfSplit.Conta_bcs = conta
                boletoConfSplit.Valor_bcs = valor
                boletoConfSplit.ValorLiquido_bcs = valorLiquido
                boletoConfSplitRepos.Insert(boletoConfSplit)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns a fee number that TaxaBoleto does not yet hold for this sale. The counter key is
        ''' built per obra and sale, and the counter is read per company. A counter result of 0 is
        ''' taken as 1.
        ''' </summary>
        Public Function RetornaNumeroTaxaBoleto(empresa As Short, obra As String, venda As Integer) As Integer
            Dim retornoNumeroTaxa As Integer

            Try
                Dim numControleTaxaBoleto = MontarChaveNumControlTaxaBoleto(obra, venda)

                Dim r As Double
                Using gerNumControl As New GerNumControl
                    r = gerNumControl.GeraNumControl(numControleTaxaBoleto, empresa)
                End Using

                If r = 0 Then
                    r = 1
                End If

                ' While the candidate already exists, the method calls itself to draw and check
                ' the next counter value. For example, if the counter gives 4 and 4 exists, the
                ' recursive call tries the following value. Each number already taken adds one
                ' level of recursion.
                Do While ExisteNumTaxaBoleto(empresa, obra, venda, r)
                    r = RetornaNumeroTaxaBoleto(empresa, obra, venda)
                    ' A candidate at Integer.MaxValue or above ends the search with -1.
                    If r >= Integer.MaxValue Then
                        Return -1
                    End If
                Loop

                ' r is a Double, and assigning it to the Integer result relies on implicit
                ' conversion.
                retornoNumeroTaxa = r

            Catch ex As Exception
                Throw
            End Try

            Return retornoNumeroTaxa
        End Function

        ''' <summary>
        ''' Builds the counter key so that each obra and sale pair has its own sequence; for
        ''' example, obra "OB01" and venda 12 give "TAXABOLETO-OB01-12".
        ''' </summary>
        Private Function MontarChaveNumControlTaxaBoleto(obra As String, venda As Integer) As String
            Try
                Return String.Format("TAXABOLETO-{0}-{1}", obra, venda)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns True when the query finds a TaxaBoleto row with this fee number for the company,
        ''' obra and sale.
        ''' </summary>
        Private Function ExisteNumTaxaBoleto(empresa As Short, obra As String, venda As Integer, numTaxa As Integer) As Boolean
            Try
                Using repTaxaBoleto As New TaxaBoleto
                    With repTaxaBoleto
                        ' WITH(NOLOCK) reads without waiting on locks, so rows from uncommitted
                        ' transactions also count as existing. Quotes in obra are doubled to keep
                        ' it inside the SQL literal.
                        Return Not .ExecuteSql(String.Format(
                              "
SELECT TaxaBoleto.NumTaxa_Txb
FROM   TaxaBoleto WITH(NOLOCK)
WHERE  TaxaBoleto.Empresa_Txb = {0}
   AND TaxaBoleto.ObraVen_Txb ='{1}'
   AND TaxaBoleto.NumVen_Txb  = {2}
   AND TaxaBoleto.NumTaxa_Txb = {3}", empresa, Replace(obra, "'", "''"), venda, numTaxa), Nothing, CommandTypeEnum.adCmdText, 0).EOF
                    End With
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta uma coleção de dados necessários para processar um boleto de venda
        ''' </summary>
        ''' <param name="banco">Código do banco do boleto</param>
        ''' <param name="seuNumero">Seu número do boleto</param>
        Public Function ConsultarDadosBoletoDeVenda(banco As Short, seuNumero As String) As Recordset
            ' For the boleto with this bank and SeuNum, returns its fine, dates and grouping flag,
            ' plus the grace days that apply to each linked parcel. One row comes back per
            ' RecebAuto row joined to the boleto.
            Dim sql As New StringBuilder
            Dim repositorio As New Boleto

            Try
                sql.AppendLine("SELECT ValMultaAtraso_Bol, DataGera_Bol, Agrupado_Rea, Data_Prc, Empresa_rea, Banco_Bol, SeuNum_Bol, DataEmis_Bol,")
                ' Grace days come from the parcel when it has a positive value, otherwise from the
                ' sale, otherwise 0. A parcel value of 3 gives 3; a parcel value of null or 0 with
                ' a sale value of 5 gives 5; both null gives 0.
                sql.AppendLine("    CASE WHEN COALESCE(ContasReceber.CarenciaAtraso_prc, 0) > 0 THEN ContasReceber.CarenciaAtraso_prc ")
                sql.AppendLine("    ELSE COALESCE(Vendas.CarenciaAtraso_Ven, 0) ")
                sql.AppendLine("    END  AS CarenciaAtrasoParcela  ")
                sql.AppendLine("FROM   Boleto ")
                sql.AppendLine("INNER JOIN RecebAuto")
                sql.AppendLine("    ON  RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol ")
                sql.AppendLine("    AND RecebAuto.Banco_Rea = Boleto.Banco_Bol ")
                sql.AppendLine("INNER  JOIN ContasReceber  ")
                sql.AppendLine("    ON  RecebAuto.Empresa_rea = ContasReceber.Empresa_prc ")
                sql.AppendLine("    AND RecebAuto.ObraPrc_Rea = ContasReceber.Obra_Prc ")
                sql.AppendLine("    AND RecebAuto.NumVendPrc_Rea = ContasReceber.NumVend_prc ")
                sql.AppendLine("    AND RecebAuto.TipoPrc_Rea = ContasReceber.Tipo_Prc ")
                sql.AppendLine("    AND RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc ")
                sql.AppendLine("    AND RecebAuto.NumParcPrc_Rea = ContasReceber.NumParc_Prc ")
                sql.AppendLine("INNER JOIN Vendas  ")
                sql.AppendLine("    ON  Vendas.Empresa_ven = ContasReceber.Empresa_prc ")
                sql.AppendLine("    AND Vendas.Obra_Ven = ContasReceber.Obra_Prc ")
                sql.AppendLine("    AND Vendas.Num_Ven = ContasReceber.NumVend_prc ")
                ' Long.Parse throws on a non-numeric seuNumero and puts a plain number into the
                ' SQL text; banco is a Short, so it is numeric as well.
                sql.AppendLine(String.Format("WHERE  Boleto.SeuNum_Bol = {0} AND boleto.Banco_Bol = {1}", Long.Parse(seuNumero), banco))
                Return repositorio.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdTextGet)


            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Retorna os boletos de uma venda, com base em uma lista de parcelas
        ''' </summary>
        ''' <param name="empresa">Número da empresa</param>
        ''' <param name="obra">Código da obra</param>
        ''' <param name="venda">Número da venda</param>
        ''' <param name="padraoCobranca">Número do padrão</param>
        ''' <param name="filtroParcelas">Filtro com as parcelas que serão retornadas</param>
        Public Function ConsultarBoletoVendaPorParcela(empresa As Short, obra As String, venda As Integer, padraoCobranca As Integer, filtroParcelas As String) As Recordset
            Dim sql As New StringBuilder
            Dim repositorio As New Boleto

            Try
                ' Returns the sale's boletos under one charging pattern whose receivable row has
                ' Status_Rea = 0. Each row carries the pattern's charge type and the bank status
                ' of the boleto's latest confirmation.
                sql.AppendLine("SELECT Boleto.*, ParametroCobranca.TipoCobrancaCbc_pcb, BoletoConfirmado.StatusBanco_Bol  ")
                sql.AppendLine("FROM   Boleto ")
                sql.AppendLine("INNER JOIN RecebAuto")
                sql.AppendLine("    ON  RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol ")
                sql.AppendLine("    AND RecebAuto.Banco_Rea = Boleto.Banco_Bol ")
                sql.AppendLine("INNER JOIN ParametroCobranca ")
                sql.AppendLine("    ON  ParametroCobranca.Empresa_pcb = Boleto.EmpresaPcb_bol")
                sql.AppendLine("    AND ParametroCobranca.Num_pcb = Boleto.NumPcb_bol")
                ' The derived table keeps the highest confirmation number for each bank and
                ' SeuNum, and joining BoletoConfirmado back on that number picks the latest
                ' confirmation row. Both joins are LEFT, so a boleto that was never confirmed
                ' still appears, with a NULL StatusBanco_Bol.
                sql.AppendLine("LEFT JOIN ( ")
                sql.AppendLine("    Select BoletoConfirmado.Banco_Bol,")
                sql.AppendLine("       BoletoConfirmado.SeuNum_Bol, ")
                sql.AppendLine("       MAX(BoletoConfirmado.Num_Bol) AS Num_Bol ")
                sql.AppendLine("FROM   BoletoConfirmado ")
                sql.AppendLine("GROUP BY ")
                sql.AppendLine("       BoletoConfirmado.Banco_Bol, ")
                sql.AppendLine("       BoletoConfirmado.SeuNum_Bol ")
                sql.AppendLine(")                       AS BoletoSituacao ")
                sql.AppendLine("    ON  Boleto.Banco_Bol = BoletoSituacao.Banco_Bol")
                sql.AppendLine("    AND Boleto.SeuNum_Bol = BoletoSituacao.SeuNum_Bol ")
                sql.AppendLine("LEFT JOIN BoletoConfirmado")
                sql.AppendLine("    ON  BoletoConfirmado.Banco_Bol = BoletoSituacao.Banco_Bol ")
                sql.AppendLine("    AND BoletoConfirmado.SeuNum_Bol = BoletoSituacao.SeuNum_Bol ")
                sql.AppendLine("    AND BoletoConfirmado.Num_Bol = BoletoSituacao.Num_Bol")

                sql.AppendLine(String.Format("WHERE Empresa_rea = {0} AND ObraPrc_Rea = '{1}' AND NumVendPrc_Rea = {2} AND Boleto.NumPcb_bol = {3} AND Status_Rea = 0 ",
                                             empresa, Replace(obra, "'", "''"), venda, padraoCobranca))
                ' filtroParcelas is spliced verbatim and must be a non-empty predicate, or the
                ' query fails. The parentheses keep any OR inside it from escaping the preceding
                ' AND conditions.
                sql.AppendLine(String.Format(" AND ({0})", filtroParcelas))

                Return repositorio.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdTextGet)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the general setting WCaminhoBoletoAvulso and returns "-1" when it is not set.
        ''' </summary>
        Public Function ConsultarCaminhoPadraoBoletoAvulso() As String
            Dim configUAU As New GerConfiguracoesUAU

            Try
                Return configUAU.ConsultarConfigGerais(ITEMCFG_BOLETOSENHA, "WCaminhoBoletoAvulso", "-1")
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns an error message about the configured remittance folder, or an empty string when
        ''' the folder exists, so callers test the result for emptiness.
        ''' </summary>
        Public Function ValidarCaminhoPadraoBoletoAvulso() As String
            Try
                Dim caminhoPadrao = ConsultarCaminhoPadraoBoletoAvulso()
                If String.IsNullOrEmpty(caminhoPadrao) Then
                    Return "É necessário definir um caminho padrão (Caminho de gravação de remessa de cobrança - Boleto avulso) nas configurações do sistema."
                Else
                    ' The "-1" default is not empty, so an unset path reaches this check and is
                    ' tested as a directory name. Directory.Exists also returns False when the
                    ' folder cannot be accessed.
                    If Not IO.Directory.Exists(caminhoPadrao) Then
                        Return "O caminho padrão, configurado para gravar o arquivo de remessa de cobrança - Boleto avulso, não foi encontrado ou não pode ser acessado."
                    End If
                End If

                Return String.Empty
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Retorna as configurações que vao refletir na configuração da tela de fluxo manual de boleto avulso
        ''' </summary>
        ''' <param name="empresa">Número da empresa</param>
        ''' <param name="obra">Código da obra</param>
        ''' <param name="numVenda">Número da venda em UAU</param>
        Public Function RetornarConfiguracoesTelaBoletoAvulso(empresa As Integer, obra As String, numVenda As Integer, usuario As String) As String
            Dim gerVenda As New GerVenda
            Dim sbConfiguracoes As New StringBuilder
            Dim repositorioObra As New Obras
            Dim gerObras As New GerObras
            Dim configUAU As New GerConfiguracoesUAU
            Dim permissoesUAU As New GerPermissoes

            Try
                ' Collects one notice line, with its line break, for each condition that applies.
                ' An empty string means no notice applies.
                If gerVenda.VendaCobraTaxaDeBoleto(empresa, obra, numVenda) Then
                    sbConfiguracoes.AppendLine("Será cobrada taxa de boleto.")
                End If

                If gerObras.ConsultarObraPorChave(empresa, obra).ParcCustaAdm_obr Then
                    sbConfiguracoes.AppendLine("Será utilizado o padrão de cobrança da parcela para parcelas do tipo custas de origem administrativa.")
                End If

                ' empresa is an Integer passed to a Short parameter, so a company number above
                ' 32767 raises an overflow exception here.
                If ExcluirBoletoAoGerarNovoBoleto(empresa) Then
                    sbConfiguracoes.AppendLine("Ao gerar um novo boleto para a parcela, os boletos já vinculados a ela serão excluídos.")
                End If

                ' The notice is added when the user lacks inclusion permission on VEDESCONTOANTEC
                ' for this company and obra.
                If Not permissoesUAU.UsuarioPossuiPermissao(usuario, empresa, obra, "VEDESCONTOANTEC", EnumPermissaoUAU.Inclusao).TemPermissao Then
                    sbConfiguracoes.AppendLine("Usuário não tem permissão de distribuição de desconto por antecipação (Cadastro de empresas), no programa VEDESCONTOANTEC.")
                End If

                Return sbConfiguracoes.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when the company setting reads SIM in any letter case. A missing
        ''' setting defaults to an empty string and gives False.
        ''' </summary>
        Public Function ExcluirBoletoAoGerarNovoBoleto(empresa As Short) As Boolean
            Dim configUAU As New GerConfiguracoesUAU

            Try
                Return UCase(configUAU.ConsultaConfigEmpresa(empresa, "WExcluirBoletoAoGerarNovoBoleto", "")) = "SIM"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Compares the company setting with "1" exactly, so any other value, including a missing
        ''' one, gives False.
        ''' </summary>
        Public Function ConcederDescontoMultaJurosAoAlterarVencimentoBoleto(empresa As Short) As Boolean
            Dim configUAU As New GerConfiguracoesUAU

            Try
                Return configUAU.ConsultaConfigEmpresa(empresa, "WDescMultaJurosAlterarVencBoleto", "") = "1"
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The empty default makes Convert.ToInt16 throw a FormatException when the setting is
        ''' missing or not numeric. A value outside the Short range throws an OverflowException.
        ''' </summary>
        Public Function DiasCarenciaDescMultaJurosAlterarVencBoleto(empresa As Short) As Short
            Dim configUAU As New GerConfiguracoesUAU

            Try
                Return Convert.ToInt16(configUAU.ConsultaConfigEmpresa(empresa, "WDiasCarenciaDescMultaJurosAlterarVencBoleto", ""))
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function PorcentagemDescMultaAlterarVencBoleto(empresa As Short) As Double
            Dim configUAU As New GerConfiguracoesUAU

            Try
                Return Convert.ToDouble(configUAU.ConsultaConfigEmpresa(empresa, "WPorcentDescMultaAlterarVencBoleto", ""))
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Follows the same parsing rules as the fine percentage above, but reads
        ''' WPorcentDescJurosAlterarVencBoleto.
        ''' </summary>
        Public Function PorcentagemDescJurosAtrasoAlterarVencBoleto(empresa As Short) As Double
            Dim configUAU As New GerConfiguracoesUAU

            Try
                Return Convert.ToDouble(configUAU.ConsultaConfigEmpresa(empresa, "WPorcentDescJurosAlterarVencBoleto", ""))
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when the setting is exactly "Sim"; the default "Nao" and any other
        ''' spelling give False.
        ''' </summary>
        Public Function BoletoComSenhaUsa() As Boolean
            Dim configUAU As New GerConfiguracoesUAU
            Return configUAU.ConsultarConfigGerais(ITEMCFG_BOLETOSENHA, CONFIGURACAOCFG_BOLETOSENHA_USASENHA, "Nao") = "Sim"
        End Function

        ''' <summary>
        ''' Builds the boleto password from the first N letters of the lowercased first name and the
        ''' first M digits of the CPF, where N and M are the two format settings. With N=3 and M=4,
        ''' "Maria Silva" and "123.456.789-00" give "mar1234". An empty string is returned when
        ''' passwords are off or either setting is unset.
        ''' </summary>
        Public Function BoletoComSenhaValorSenha(nomePes As String, cpfPes As String) As String
            Dim configUAU As New GerConfiguracoesUAU
            Dim valorSenha As String
            Dim parametroNome = configUAU.ConsultarConfigGerais(ITEMCFG_BOLETOSENHA, CONFIGURACAOCFG_BOLETOSENHA_FORMATONOME, "-1")
            Dim parametroCpf = configUAU.ConsultarConfigGerais(ITEMCFG_BOLETOSENHA, CONFIGURACAOCFG_BOLETOSENHA_FORMATOCPF, "-1")

            If Not BoletoComSenhaUsa() OrElse parametroNome = "-1" OrElse parametroCpf = "-1" Then
                Return String.Empty
            End If

            'Obtém os primeiros nPrimeirosCaracteresNome caracteres do primeiro nome do cliente
            valorSenha = String.Empty

            Dim nPrimeirosCaracteresNome As Integer = 0
            ' A format value that is not a positive integer, such as "0" or text, skips the name
            ' part, while the CPF part can still be added.
            If Integer.TryParse(parametroNome, nPrimeirosCaracteresNome) AndAlso nPrimeirosCaracteresNome > 0 Then
                ' Splitting on a space keeps only the first word. A name starting with a space
                ' yields an empty first word and adds nothing, and a Nothing name throws.
                nomePes = nomePes.ToLower.Split({" "c})(0)
                If nomePes.Length > nPrimeirosCaracteresNome Then
                    valorSenha = nomePes.Substring(0, nPrimeirosCaracteresNome)
                Else
                    valorSenha = nomePes
                End If
            End If

            ' Obtém os primeiros nPrimeirosNumerosCpf números do CPF
            nPrimeirosCaracteresNome = 0
            ' nPrimeirosCaracteresNome is reused here as the CPF digit count.
            If Integer.TryParse(parametroCpf, nPrimeirosCaracteresNome) AndAlso nPrimeirosCaracteresNome > 0 Then
                Dim cpfNumerico = String.Empty
                For Each c As Char In cpfPes
                    ' Only the characters 0 to 9 are kept, so the dots and hyphen of a formatted
                    ' CPF are dropped before counting.
                    If "0" <= c AndAlso c <= "9" Then
                        cpfNumerico = String.Format("{0}{1}", cpfNumerico, c)
                    End If
                Next
                ' Math.Min takes every digit when the CPF has fewer than M; for example, M=4 with
                ' only "12" available gives "12".
                valorSenha = String.Format("{0}{1}", valorSenha, cpfNumerico.Substring(0, Math.Min(nPrimeirosCaracteresNome, cpfNumerico.Length)))
            End If

            Return valorSenha
        End Function

        ''' <summary>
        ''' Returns True when the new due date is no later than the current due date plus the
        ''' company's grace days. With a current date of the 10th and 5 days, the limit is the 15th:
        ''' a new date of the 15th returns True and the 16th returns False. A missing grace setting
        ''' throws here.
        ''' </summary>
        Private Function NovaDataVencimentoBoletoDentroCarenciaDesconto(empresa As Short, dataVencimentoAtual As Date,
                                                                 dataVencimentoNovo As Date) As Boolean
            Try
                Dim dataVencimentoCarencia = DateAdd(DateInterval.Day, DiasCarenciaDescMultaJurosAlterarVencBoleto(empresa), dataVencimentoAtual)

                Return dataVencimentoCarencia >= dataVencimentoNovo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads by banco, empresa, numMensagem and tipo in that key order, which differs from the
        ''' parameter order. The repository is returned even when no row matched, so callers must
        ''' check it for data.
        ''' </summary>
        Public Function ConsultarMensagemBoleto(empresa As Short, banco As Short, numMensagem As Byte, tipo As Byte) As MensBoleto
            Dim repositorio = New MensBoleto

            Try
                repositorio.LoadByPrimaryKey(banco, empresa, numMensagem, tipo)

                Return repositorio
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Groups the selected records, prints each group through ServicoPJBank and writes a
        ''' summary into logResultado, with failures first. The temporary table is created before
        ''' the Try, so an exception while parsing leaves nothing to drop. Once the table exists,
        ''' Finally always drops it, even when printing throws.
        ''' </summary>
        Public Sub ImprimirCarneIntermediario(registros As String, strCaminho As String, ByRef logResultado As String)
            Dim boletosAgrupados = AgruparBoletos(registros)

            Dim boletosOrdenados = OrdenarGrupos(boletosAgrupados)

            Dim tabelaTemporariaNome = CriarTabelaTemporariaBoletoIntermediario()
            Try

            ' A single service instance is shared by every group and chunk.
            Dim servicoPjBank As New ServicoPJBank()

            Dim resultadosGrupos = ProcessarGrupos(servicoPjBank, boletosOrdenados, strCaminho, tabelaTemporariaNome)

            Dim resumoResultado As New StringBuilder()
            Dim arquivosGerados As New HashSet(Of String)()
            Dim linhasResultado As New List(Of String)()

            For Each resultado In resultadosGrupos
                Dim nomeArquivo = String.Format("{0}-{1}-Venda-{2}.pdf", resultado.NomeEmpresa, resultado.NomeCliente, resultado.NumeroVenda)

                Dim caminhoCompleto = resultado.CaminhoCompleto

                ' A success line is added for each chunk result that reports any success. Chunks
                ' differ by file path, and a line already in the list is not added again.
                For Each sucesso In resultado.Sucesso
                    Dim registroSucesso = $"Sucesso - Empresa: {resultado.NomeEmpresa} - Obra: {resultado.Obra} - Número da venda: {resultado.NumeroVenda} - Padrão cobrança: {resultado.NumeroPadrao} - Caminho do arquivo: {caminhoCompleto}"
                    If Not linhasResultado.Contains(registroSucesso) Then
                        linhasResultado.Add(registroSucesso)
                    End If
                Next

                ' The failure line has no parcel number, so parcels of the same sale and pattern
                ' failing for the same reason collapse into one line.
                For Each falha In resultado.Falha
                    Dim numeroParcela As Integer = falha.Key
                    Dim motivo As String = falha.Value
                    Dim registroFalha = $"Falha - Empresa: {resultado.NomeEmpresa} - Obra: {resultado.Obra} - Número da venda: {resultado.NumeroVenda} - Padrão cobrança: {resultado.NumeroPadrao} - Motivo de falha na reimpressão: {motivo}"
                    If Not linhasResultado.Contains(registroFalha) Then
                        linhasResultado.Add(registroFalha)
                    End If
                Next
            Next

            ' INFO: Ordenação: agrupador pelo inicial 'Falha', Alfabética.
            linhasResultado.Sort(
                Function(x, y)
                    ' Lines starting with "Falha" sort before all others. Lines of the same kind
                    ' fall through to String.Compare, which is culture-aware.
                    If x.StartsWith("Falha") And Not y.StartsWith("Falha") Then
                        Return -1
                    ElseIf y.StartsWith("Falha") And Not x.StartsWith("Falha") Then
                        Return 1
                    End If
                    Return String.Compare(x, y) ' Ordena alfabeticamente
                End Function
            )

            ' INFO: Obtém todas as linhas ordenadas para o resumo.
            For Each linha In linhasResultado
                resumoResultado.AppendLine(linha)
            Next

            ' logResultado is assigned only when every step succeeds; on an exception it keeps the
            ' caller's value.
            logResultado = resumoResultado.ToString()
            Finally
                ExcluirTabelaTemporaria(tabelaTemporariaNome)
            End Try
        End Sub

        ''' <summary>
        ''' Splits the input into records on '~' and each record into fields on '|'. Each record
        ''' needs at least 14 fields. Records equal in every read field except the boleto number
        ''' share one key; for example, two records differing only in boleto 101 and 102 give one
        ''' group [101, 102].
        ''' </summary>
        Private Function AgruparBoletos(registros As String) As Dictionary(Of String, List(Of Integer))
            Dim linhas() = registros.Split("~"c)
            ' Dicionário para agrupar boletos, onde a chave é uma combinação de empresa, padrão e parcela
            Dim boletosAgrupados As New Dictionary(Of String, List(Of Integer))()

            For Each linha As String In linhas
                Dim valores() As String = linha.Split("|"c)

                ' Extraia os valores para criar uma chave única para o agrupamento
                Dim empresa As Integer = valores(0)
                ' Numeric fields are converted implicitly, so an empty or non-numeric value
                ' throws. An empty input, or a trailing '~', yields an empty record that fails
                ' this way.
                Dim padrao As Integer = valores(8)
                Dim obra As String = valores(10)
                Dim numeroVenda As Integer = valores(11)
                Dim nomeEmpresa As String = valores(9)
                Dim numeroParcelaOcasional As Integer = valores(2)
                Dim numeroBoleto As Integer = valores(13)
                Dim nomeCliente As String = valores(1)

                ' Criar uma chave única para agrupar os boletos
                Dim chaveGrupo As String = $"{empresa}|{padrao}|{obra}|{numeroVenda}|{nomeEmpresa}|{numeroParcelaOcasional}|{nomeCliente}"

                ' Adicionar o boleto ao grupo correspondente
                If Not boletosAgrupados.ContainsKey(chaveGrupo) Then
                    ' The key joins its fields with '|', so a name or obra containing '|' shifts
                    ' the positions ProcessarGrupos reads back.
                    boletosAgrupados.Add(chaveGrupo, New List(Of Integer)())
                End If

                boletosAgrupados(chaveGrupo).Add(numeroBoleto)
            Next

            Return boletosAgrupados
        End Function

        ''' <summary>
        ''' Sorts by the whole key as a string, so empresa 10 comes before empresa 2, and padrao
        ''' values within a company sort the same way.
        ''' </summary>
        Private Function OrdenarGrupos(boletosAgrupados As Dictionary(Of String, List(Of Integer))) As List(Of KeyValuePair(Of String, List(Of Integer)))
            Return boletosAgrupados.OrderBy(Function(pair) pair.Key).ToList()
        End Function

        ''' <summary>
        ''' Splits each key back into its seven fields and prints the group's boletos to PDF through
        ''' ServicoPJBank in chunks. One result is returned per chunk, carrying the group's names
        ''' and the chunk's file path.
        ''' </summary>
        Private Function ProcessarGrupos(servicoPjBank As ServicoPJBank, gruposOrdenados As List(Of KeyValuePair(Of String, List(Of Integer))), strCaminho As String,
                                         tabelaTemporariaNome As String) As List(Of ProcessamentoGrupoResultado)

            Dim resultados As New List(Of ProcessamentoGrupoResultado)()

            For Each pair In gruposOrdenados
                Dim chaves = pair.Key.Split("|")

                Dim empresa As Integer = Integer.Parse(chaves(0))
                Dim padrao As Integer = Integer.Parse(chaves(1))
                Dim nomeCliente As String = chaves(6)
                Dim numeroParcela As Integer = Integer.Parse(chaves(5))
                Dim nomeEmpresa As String = chaves(4)
                Dim numeroVenda As Integer = chaves(3)
                Dim obra As String = chaves(2)

                Dim boletos = pair.Value
                Dim limite = 120
                ' Ceiling gives the chunk count. For example, 250 boletos give 3 chunks covering
                ' indexes 0-119, 120-239 and 240-249.
                Dim numeroKeys = Math.Ceiling(boletos.Count / limite)

                ' The last five characters of the temporary table name go into every file name of
                ' this run; a name shorter than five characters is used whole.
                Dim quebra = tabelaTemporariaNome.Substring(Math.Max(0, tabelaTemporariaNome.Length - 5))
                For key As Integer = 0 To numeroKeys - 1
                    Dim startIndex = key * limite
                    Dim endIndex = Math.Min(startIndex + limite - 1, boletos.Count - 1)

                    ' The chunk index and the table-name suffix keep file names of one sale apart
                    ' between chunks, and between runs whenever the suffix differs.
                    Dim nomeArquivo = $"{nomeEmpresa}-{nomeCliente}-Venda-{numeroVenda}-{key}-{quebra}.pdf"

                    Dim boletosFatiados = boletos.GetRange(startIndex, endIndex - startIndex + 1)

                    Dim subResultado = servicoPjBank.ImpressaoCarneIntermediarioDigital(boletosFatiados,
                                                                                                nomeCliente,
                                                                                                padrao, empresa, numeroParcela, strCaminho & "\" & nomeArquivo)

                    ' Each chunk gets a fresh result object, so copying success and failure
                    ' entries with Add never meets a key added by another chunk.
                    Dim resultado As New ProcessamentoGrupoResultado
                    For Each sucesso In subResultado.Sucesso
                        resultado.Sucesso.Add(sucesso.Key, sucesso.Value)
                    Next

                    For Each falha In subResultado.Falha
                        resultado.Falha.Add(falha.Key, falha.Value)
                    Next

                    resultado.NomeCliente = nomeCliente
                    resultado.NumeroPadrao = padrao
                    resultado.CaminhoCompleto = $"{strCaminho}\{nomeArquivo}"
                    resultado.NomeEmpresa = nomeEmpresa
                    resultado.NumeroVenda = numeroVenda
                    resultado.Obra = obra

                    resultados.Add(resultado)
                Next
            Next

            Return resultados
        End Function

    End Class
End Namespace
