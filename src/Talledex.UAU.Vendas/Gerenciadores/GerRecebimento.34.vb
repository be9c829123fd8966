' Reads, merges and records receipts of financing instalments, and builds the SQL text that checks
' for or deletes their audit rows in ExtratoAuditoriaRecebidas. BuscarParcelasFinanciamento turns
' the instalment table from GerVenda into DTORecebimentoParcela objects, and
' SepararRecebimentosFinanciamentoAssociativo merges receipts that share every key field into one
' receipt with a summed value. The delete and lookup methods build the same WHERE clause by plain
' text concatenation, doubling single quotes in text fields. The fee of the digital intermediary
' is written as a financial control row in two ways: through GerReserva after validation, or as a
' raw INSERT that is either run or returned as text. The methods share no fields; each one creates
' the helper objects it needs.
Imports UAU.ContratosVendas
Imports UAU.ContratosVendas.IRepositorios.Util
Imports UAU.Dal.Interfaces.Enumeradores
Imports Talledex.UAU.Comp
Imports UAU.Cobranca.Services
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.UtilRec
Imports UAU.Helpers
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Gerenciadores
Imports UAU.Recebimentos.Contratos.Recebimentos
Imports Talledex.UAU.Vendas.Enumeradores
Imports System.Text

Namespace Gerenciadores

    Partial Public Class GerRecebimento
        ' _GerRecebimento is the interface that ComClass declared for the class in another version; a class can't inherit it.
#If False Then
        Inherits _GerRecebimento
#End If

        ''' <summary>
        ''' Traz todas parcelas de financiamento realmente recebidas (que possuem extrato auditoria)
        ''' </summary>
        Private Function BuscarParcelasFinanciamento(empresa As Short, obra As String, numVenda As Integer, data As Date, gerarResiduoCorrecao As Boolean) As List(Of DTORecebimentoParcela)

            ' Every Catch in this file only rethrows with Throw, which keeps the original stack
            ' trace, so any failure reaches the caller unchanged.
            Try
                Dim gerVenda As New GerVenda
                Dim dtoRecebimentoParcelas As New List(Of DTORecebimentoParcela)
                ' The filter is a SQL fragment that starts with AND and is passed as text to
                ' RetornarParcelasReajustadasVenda, asking only for rows with Financiamento_par =
                ' 1.
                Dim sqlFiltroTipoParc As String = " AND Financiamento_par = 1"

                ' The one date data is passed in all three date positions, and the last argument
                ' is a text list of the ContasReceber columns ComoParc_Prc, DtJurParc_Prc and
                ' Data_Prc.
                Dim dtParcelasAReceber As DataTable = gerVenda.RetornarParcelasReajustadasVenda(empresa, obra, numVenda, False,
                                                    False, False,
                                                    True, data, data,
                                                    False, sqlFiltroTipoParc, gerarResiduoCorrecao,
                                                    data, False, String.Empty,
                                                    False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")

                ' Each row gives one DTO, in the order the table returns them; values are
                ' converted implicitly from the DataRow, so a column that is missing from the
                ' table throws.
                For Each dr As DataRow In dtParcelasAReceber.Rows
                    Dim dto As New DTORecebimentoParcela
                    dto.Obra = dr("Obra_Prc")
                    dto.NumVenda = dr("NumVend_prc")
                    dto.ValorPrincipal = dr("ValorReaj")
                    ' The discount is set to zero for every row, so these DTOs carry no launched
                    ' discount from this method.
                    dto.ValorDescontoLanc = 0
                    dto.NumParc = dr("NumParc_Prc")
                    dto.NumParcGer = dr("NumParcGer_Prc")
                    dto.TipoParc = dr("Tipo_Prc")
                    dto.DataVencimento = dr("Data_Prc")
                    dto.StatusParc = dr("Status_Prc")
                    dtoRecebimentoParcelas.Add(dto)
                Next

                ' A table with no rows gives an empty list, never Nothing.
                Return dtoRecebimentoParcelas
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Contrói a SQL que deve ser usada para excluir o vínculo entre o recebimento
        ''' do financiamento associativo e as parcelas
        ''' </summary>
        ''' <param name="empresa">A empresa do recebimento</param>
        ''' <param name="obra">A obra do recebimento</param>
        ''' <param name="venda">O código de venda do recebimento</param>
        ''' <param name="numParc">O número da parcela</param>
        ''' <param name="numParcGer">O NumParcGer da parcela</param>
        ''' <param name="tipoParc">O tipo da parcela</param>
        ''' <param name="parcType">O ParcType da parcela</param>
        ''' <param name="dataReceb">A data na qual ocorreu o recebimento</param>
        Public Function RetornaSqlExcluirVinculoRecebFinancAssociativo(empresa As Integer, obra As String,
                                                           venda As Integer, numParc As Integer,
                                                           numParcGer As Integer, tipoParc As String,
                                                           parcType As String, dataReceb As Date) As String
            ' The method only returns text and runs nothing; numbers go into the SQL as they are,
            ' and text values have each single quote doubled, so ab'c becomes 'ab''c'.
            Dim sql As New StringBuilder()
            Try
                With sql
                    ' The statement ends with "; ", so the caller can join several of these
                    ' strings into one batch.
                    .Append(" DELETE FROM ExtratoAuditoriaRecebidas")
                    .Append(" WHERE ")
                    ' NameOf writes the property names of ExtratoAuditoriaRecebidas as the column
                    ' names, so renaming one of those properties changes the SQL.
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.Empresa_ear)} = {empresa} AND ")
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.Obra_ear)} = '{Replace(obra, "'", "''")}' AND ")
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.NumVend_ear)} = {venda} AND ")
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.NumParc_ear)} = {numParc} AND ")
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.NumParcGer_ear)} = {numParcGer} AND ")
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.Tipo_ear)} = '{Replace(tipoParc, "'", "''")}' AND ")
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.ParcType_ear)} = '{Replace(parcType, "'", "''")}' AND ")
                    ' Only month, day and year are written, so any time of day in dataReceb is
                    ' dropped; day 5 of month 3 gives '03/05/' followed by the four-digit year.
                    .Append($"{NameOf(ExtratoAuditoriaRecebidas.DataAudExa_ear)} = '{dataReceb.ToString("MM/dd/yyyy")}'; ")
                End With

                Return sql.ToString
            Catch ex As Exception
                Throw
            Finally
                ' The string has already been returned by this point, so clearing the local
                ' builder does not change the result.
                If (Not sql Is Nothing) Then
                    sql = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Consolida os recebimentos em um único recebimento por data
        ''' </summary>
        ''' <param name="recebimentos">Os recebimentos que devem ser agrupados para tratamento</param>
        Public Function SepararRecebimentosFinanciamentoAssociativo(recebimentos As DTORecebimentoAssociativo) As DTORecebimentoAssociativo
            ' The result is a new DTO, and the Recebimentos list of the input is only read.
            Dim dtoRecebimentoAssociativo As New DTORecebimentoAssociativo
            Dim recebimentosSimplificado As New List(Of DTORecebimentoSimplificado)
            Try
                ' Receipts merge only when all fourteen Key fields are equal. ValorLiquidoRecebido
                ' is not a Key field, so receipts that differ only in value merge, and the sum below
                ' adds their values. An empty Recebimentos list gives an
                ' empty result, and a Nothing list throws.
                Dim recebimentosAgrupados = recebimentos.Recebimentos.GroupBy(Function(o) New With {
                                  Key .ChaveAud = o.ChaveAuditoria,
                                  Key .NumFinanciamento = o.ContratoFinanciamento,
                                  Key .Emp = o.Empresa,
                                  Key .Usuario = o.UsuarioLogado,
                                  Key .Recebimento = o.DataRecebimento,
                                  Key .Calculo = o.DataCalculo,
                                  Key .EhAntecipacao = o.Antecipacao,
                                  Key .Origem = o.OrigemRecebimento,
                                  Key .NumBanco = o.Banco,
                                  Key .NumConta = o.Conta,
                                  Key .Historico = o.HistContabil,
                                  Key .Categoria = o.CategControleFinancDeposito,
                                  Key .GerarResiduo = o.GerarResiduoDeCorrecao,
                                  .Valor = o.ValorLiquidoRecebido,
                                  Key .LocalRecebimento = o.LocalRecebimento
                          })

                ' GroupBy keeps the order in which each key first appears, so the merged list
                ' follows the input order. Each group's values are summed and rounded to two
                ' places: 100.333 plus 50.335 gives 150.668, stored as 150.67. Properties not set
                ' here keep the defaults of a new DTORecebimentoSimplificado.
                recebimentosSimplificado = (
                                recebimentosAgrupados.Select(Function(x)
                                                                 Return New DTORecebimentoSimplificado() With {
                                                                                        .ChaveAuditoria = x.Key.ChaveAud,
                                                                                        .ContratoFinanciamento = x.Key.NumFinanciamento,
                                                                                        .Empresa = x.Key.Emp,
                                                                                        .UsuarioLogado = x.Key.Usuario,
                                                                                        .DataRecebimento = x.Key.Recebimento,
                                                                                        .DataCalculo = x.Key.Calculo,
                                                                                        .Antecipacao = x.Key.EhAntecipacao,
                                                                                        .OrigemRecebimento = x.Key.Origem,
                                                                                        .Banco = x.Key.NumBanco,
                                                                                        .Conta = x.Key.NumConta,
                                                                                        .HistContabil = x.Key.Historico,
                                                                                        .CategControleFinancDeposito = x.Key.Categoria,
                                                                                        .GerarResiduoDeCorrecao = x.Key.GerarResiduo,
                                                                                        .ValorLiquidoRecebido = Math.Round(x.Sum(Function(s) s.ValorLiquidoRecebido), 2),
                                                                                        .LocalRecebimento = x.Key.LocalRecebimento
                                                                                    }
                                                             End Function
                    ).ToList)

                ' The merged receipts are added to the list on the new DTO, after anything that
                ' list already holds.
                dtoRecebimentoAssociativo.Recebimentos.AddRange(recebimentosSimplificado)

                Return dtoRecebimentoAssociativo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta se a parcela possui um recebimento do tipo financiamento
        ''' </summary>
        ''' <param name="empresa">A empresa do recebimento</param>
        ''' <param name="obra">A obra do recebimento</param>
        ''' <param name="venda">O código de venda do recebimento</param>
        ''' <param name="numParc">O número da parcela</param>
        ''' <param name="numParcGer">O NumParcGer da parcela</param>
        ''' <param name="tipoParc">O tipo da parcela</param>
        ''' <param name="parcType">O ParcType da parcela</param>
        ''' <param name="dataReceb">A data na qual ocorreu o recebimento</param>
        Public Function ParcelaRecebidaPossuiRecebimentoFinancAssociativo(empresa As Integer, obra As String,
                                                           venda As Integer, numParc As Integer,
                                                           numParcGer As Integer, tipoParc As String,
                                                           parcType As String, dataReceb As Date) As Boolean
            ' The WHERE clause matches the one built by
            ' RetornaSqlExcluirVinculoRecebFinancAssociativo field for field, so this lookup finds
            ' exactly the rows that the delete would remove; the two must change together.
            Dim sql As New StringBuilder()
            Dim extratoAuditoriaRecebidas As New ExtratoAuditoriaRecebidas
            Try
                With sql
                    .Append(" SELECT 1 FROM ExtratoAuditoriaRecebidas")
                    .Append($" WHERE {NameOf(ExtratoAuditoriaRecebidas.Empresa_ear)} = {empresa}")
                    .Append($" AND {NameOf(ExtratoAuditoriaRecebidas.Obra_ear)} = '{Replace(obra, "'", "''")}'")
                    .Append($" AND {NameOf(ExtratoAuditoriaRecebidas.NumVend_ear)} = {venda}")
                    .Append($" AND {NameOf(ExtratoAuditoriaRecebidas.NumParc_ear)} = {numParc}")
                    .Append($" AND {NameOf(ExtratoAuditoriaRecebidas.NumParcGer_ear)} = {numParcGer}")
                    .Append($" AND {NameOf(ExtratoAuditoriaRecebidas.Tipo_ear)} = '{Replace(tipoParc, "'", "''")}'")
                    .Append($" AND {NameOf(ExtratoAuditoriaRecebidas.ParcType_ear)} = '{Replace(parcType, "'", "''")}'")
                    ' As in the delete, only the date part of dataReceb is written, in
                    ' month/day/year order.
                    .Append($" AND {NameOf(ExtratoAuditoriaRecebidas.DataAudExa_ear)} = '{dataReceb.ToString("MM/dd/yyyy")}'; ")
                End With

                ' The result is True when the recordset loaded for this SELECT has at least one
                ' row, and False when it has none.
                Return extratoAuditoriaRecebidas.LoadSqlRecordset(sql.ToString).RecordCount > 0
            Catch ex As Exception
                Throw
            Finally
                If (Not sql Is Nothing) Then
                    sql = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Descompacta o texto para que seja possível realizar a auditoria
        ''' </summary>
        ''' <param name="arquivoAuditoria">O arquivo para descompactar as ações feitas na auditoria</param>
        Public Function RetornarLinhasArquivoExtrato(arquivoAuditoria As String) As String()
            ' The text is split only on the CR+LF pair, so a lone LF stays inside a line.
            Dim stringDoSplit As String() = New String() {vbCrLf}
            Try
                ' StringSplitOptions.None keeps empty entries, so "a" CR+LF "b" CR+LF gives three
                ' items, the last one empty; a Nothing argument throws.
                Return arquivoAuditoria.Split(stringDoSplit, StringSplitOptions.None)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Insere o controle financeiro para o controle da taxa referente ao intermediário digital
        ''' </summary>
        ''' <param name="dtoRecebimentoSimplificado">O dto referente ao recebimento simplificado</param>
        ''' <param name="intermediarioDigital">A cobrança efetuada pelo intermediário digital para capturar o código de categoria financeira e a conta de capitalização</param>        
        ''' <param name="idUnico">Identificador único da cobrança</param>
        Public Function InserirControleFinanceiroTaxaIntermediarioDigital(dtoRecebimentoSimplificado As DTORecebimentoSimplificado, intermediarioDigital As IntermediarioDigitalCobInfo, idUnico As Long) As ResultadoExecucao
            Dim numControle As Long

            Dim gerNumControl As New GerNumControl
            Dim obraFisc As String
            Dim gerObras As New GerObras
            Dim obrasConsulta As Obras
            Dim gerReserva As New GerReserva

            Dim EntSaiEmpAplic As New EntSaiEmpAplicInfo
            'Efetuar validação para evitar duplicidade de baixa na reserva, validação realizada abaixo no método ValidarDadosControleFinanceiro            
            Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao()

            Try
                ' Only the first instalment is used for the works code, and an empty Parcelas list
                ' throws before anything is written.
                obraFisc = dtoRecebimentoSimplificado.Parcelas(0).Obra
                obrasConsulta = gerObras.ConsultarObras(dtoRecebimentoSimplificado.Empresa, obraFisc)

                ' When the works is not found or its FiscControleFin_obr is null, obraFisc keeps
                ' the instalment's own works code.
                If obrasConsulta.DefaultView.EOF = False AndAlso Not IsDBNull(obrasConsulta.DefaultView.Fields("FiscControleFin_obr").Value) Then
                    obraFisc = obrasConsulta.DefaultView.Fields("FiscControleFin_obr").Value
                End If

                ' Dados da parcela
                EntSaiEmpAplic.Empresa_es = dtoRecebimentoSimplificado.Empresa
                ' CShort fails with an exception when the bank value cannot become a Short, before
                ' any validation or insert.
                EntSaiEmpAplic.Banco_es = CShort(dtoRecebimentoSimplificado.Banco)
                EntSaiEmpAplic.Conta_es = dtoRecebimentoSimplificado.Conta
                ' The fixed values set here (EntSai 1, NumDoc "000", Emissao "Débito C/C",
                ' TipoControle 13) are the same ones that
                ' CriarControleFinanceiroParcelaBoletoIntermediario writes, so rows from both
                ' paths share them.
                EntSaiEmpAplic.EntSai_es = 1

                EntSaiEmpAplic.Obra_es = dtoRecebimentoSimplificado.Parcelas(0).Obra
                ' Taking only the date part drops the time of day.
                EntSaiEmpAplic.Data_es = dtoRecebimentoSimplificado.DataCreditoIntermediarioDigital.Date
                EntSaiEmpAplic.Usuario_es = dtoRecebimentoSimplificado.UsuarioLogado
                ' The amount of the row is the fee of the intermediary, not the value received.
                EntSaiEmpAplic.Valor_es = dtoRecebimentoSimplificado.ValorTarifaIntermediario

                EntSaiEmpAplic.Natureza_es = intermediarioDigital.CodCategFinan_idc
                EntSaiEmpAplic.Cap_es = intermediarioDigital.CapTarifa_idc
                ' MesPL is the first day of the credit month, so a credit on day 17 of month 08
                ' gives day 01 of month 08, whatever the current culture.
                EntSaiEmpAplic.MesPL_es = New Date(dtoRecebimentoSimplificado.DataCreditoIntermediarioDigital.Year, dtoRecebimentoSimplificado.DataCreditoIntermediarioDigital.Month, 1)

                EntSaiEmpAplic.NumDoc_es = "000"
                EntSaiEmpAplic.Emissao_es = "Débito C/C"
                ' The unique charge id is appended to the history text, so each fee row names the
                ' charge it came from.
                EntSaiEmpAplic.HistLanc_es = "Tarifa de operação do recebimento do intermediário digital. Id único cobrança intermediária: " & idUnico
                EntSaiEmpAplic.StatusAplic_es = 0
                EntSaiEmpAplic.NumSeq_es = 0
                ' DataCad takes the current clock time, while Data_es keeps only the credit date.
                EntSaiEmpAplic.DataCad_es = Date.Now
                EntSaiEmpAplic.LancManual_es = False
                EntSaiEmpAplic.PossuiLink_es = False
                EntSaiEmpAplic.TipoControle_es = 13
                EntSaiEmpAplic.ObraFisc_es = obraFisc

                With EntSaiEmpAplic
                    ' Validation runs before a control number is taken, so a failed validation
                    ' uses up no number and writes nothing.
                    resultadoExecucao = ValidarDadosControleFinanceiro(.Empresa_es, .Obra_es, .Usuario_es, .Banco_es, .Conta_es, .Data_es, .MesPL_es, .Valor_es, .Natureza_es, .Cap_es, EnumeradoresVenda.EntradaSaida.Saida)
                End With

                ' A failed validation is not an exception; the caller must check Sucesso on the
                ' returned result to learn that nothing was inserted.
                If resultadoExecucao.Sucesso Then
                    ' The number comes from the "Controles-Financeiros" counter for the company,
                    ' and is stored in Num_es before the row is inserted.
                    numControle = gerNumControl.GeraNumControl("Controles-Financeiros", dtoRecebimentoSimplificado.Empresa)
                    EntSaiEmpAplic.Num_es = numControle
                    gerReserva.InserirTaxaReserva(EntSaiEmpAplic)
                End If

                Return resultadoExecucao
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Builds one INSERT into EntSaiEmpAplic for the boleto fee of the first instalment; when
        ''' executar is True the SQL is run and an empty string is returned, otherwise the SQL text
        ''' is returned for the caller to run.
        ''' </summary>
        Private Function CriarControleFinanceiroParcelaBoletoIntermediario(DTOAssistenteRecebimento As DTOAssistenteRecebimento, executar As Boolean) As String
            Try
                Dim obraReserva As New ObraReserva
                Dim gerNumControl As New GerNumControl
                Dim sql As New Text.StringBuilder
                Dim gerObras As New GerObras
                Dim obraFisc As String
                Dim obrasConsulta As Obras
                ' The control number is drawn before the SQL is built, so a number is used up even
                ' when executar is False and the SQL is never run.
                Dim numControle As Integer = gerNumControl.GeraNumControl("Controles-Financeiros", DTOAssistenteRecebimento.Empresa)
                Dim cobrancaIntermediario As New IntermediarioDigitalCob, cobrancaInfo As New IntermediarioDigitalCobInfo

                ' The charge is found by company and the boleto pattern number of the first
                ' instalment; when no row is found, cobrancaInfo keeps its defaults and those go
                ' into the category and capital columns.
                cobrancaIntermediario.Where.Empresa_pcb.Value = DTOAssistenteRecebimento.Empresa
                cobrancaIntermediario.Where.Num_pcb.Value = DTOAssistenteRecebimento.Parcelas(0).NumPadraoCobrancaBoleto
                cobrancaIntermediario.Query.Load()

                If Not cobrancaIntermediario.DefaultView.EOF Then
                    cobrancaInfo.CapTarifa_idc = cobrancaIntermediario.CapTarifa_idc
                    cobrancaInfo.CodCategFinan_idc = cobrancaIntermediario.CodCategFinan_idc
                End If

                obraFisc = DTOAssistenteRecebimento.Parcelas(0).Obra
                obrasConsulta = gerObras.ConsultarObras(DTOAssistenteRecebimento.Empresa, obraFisc)

                ' Same fallback as in InserirControleFinanceiroTaxaIntermediarioDigital: obraFisc
                ' stays the instalment's works code unless FiscControleFin_obr holds a value.
                If obrasConsulta.DefaultView.EOF = False AndAlso Not IsDBNull(obrasConsulta.DefaultView.Fields("FiscControleFin_obr").Value) Then
                    obraFisc = obrasConsulta.DefaultView.Fields("FiscControleFin_obr").Value
                End If

                sql.Append(" INSERT INTO dbo.EntSaiEmpAplic ")
                sql.Append("   ( ")
                sql.Append("   Empresa_es ")
                sql.Append(" , Banco_es ")
                sql.Append(" , Conta_es ")
                sql.Append(" , EntSai_es ")
                sql.Append(" , Num_es ")
                sql.Append(" , Obra_es ")
                sql.Append(" , Data_es ")
                sql.Append(" , Usuario_es ")
                sql.Append(" , Valor_es ")
                sql.Append(" , Natureza_es ")
                sql.Append(" , Cap_es ")
                sql.Append(" , MesPL_es ")
                sql.Append(" , NumDoc_es ")
                sql.Append(" , Emissao_es ")
                sql.Append(" , HistLanc_es ")
                sql.Append(" , StatusAplic_es ")
                sql.Append(" , NumSeq_es ")
                sql.Append(" , DataCad_es ")
                sql.Append(" , LancManual_es ")
                sql.Append(" , PossuiLink_es ")
                sql.Append(" , ClienteVenda_es ")
                sql.Append(" , TipoControle_es ")
                sql.Append(" , ObraFisc_es ")
                sql.Append(" ) VALUES ( ")
                sql.Append(String.Format("    {0} ", DTOAssistenteRecebimento.Empresa))
                sql.Append(String.Format(" ,  {0} ", DTOAssistenteRecebimento.Banco))
                sql.Append(String.Format(" , '{0}' ", Replace(DTOAssistenteRecebimento.Conta, "'", "''")))
                sql.Append(String.Format(" ,  {0} ", 1))
                sql.Append(String.Format(" ,  {0} ", numControle))
                sql.Append(String.Format(" , '{0}' ", Replace(DTOAssistenteRecebimento.Parcelas(0).Obra, "'", "''")))
                ' The text that FormatarDataBD returns goes into the SQL with no quotes added
                ' around it.
                sql.Append(String.Format(" ,  {0} ", MetodosGerais.FormatarDataBD(DTOAssistenteRecebimento.DataCreditoIntermediarioDigital)))
                sql.Append(String.Format(" , '{0}' ", Replace(DTOAssistenteRecebimento.UsuarioLogado, "'", "''")))
                ' Str always writes a dot as the decimal separator and puts a leading space before
                ' non-negative numbers, so 12.5 becomes " 12.5".
                sql.Append(String.Format(" ,  {0} ", Str(DTOAssistenteRecebimento.Parcelas(0).ValorTaxaBolIntermediario)))
                sql.Append(String.Format(" ,  '{0}' ", Replace(cobrancaInfo.CodCategFinan_idc, "'", "''")))
                sql.Append(String.Format(" ,  '{0}' ", Replace(cobrancaInfo.CapTarifa_idc, "'", "''")))
                ' MesPL is the first day of the credit month, so a credit on day 17 of month 8
                ' gives day 1 of month 8 of the same year.
                sql.Append(String.Format(" ,  {0} ", MetodosGerais.FormatarDataBD(New Date(DTOAssistenteRecebimento.DataCreditoIntermediarioDigital.Year, DTOAssistenteRecebimento.DataCreditoIntermediarioDigital.Month, 1))))
                sql.Append("  , '000' ")
                sql.Append("  , 'Débito C/C' ")
                ' The boleto number has its single quotes doubled before it is placed inside the
                ' quoted history text.
                sql.Append("  ,  'Tarifa de operação do recebimento do intermediário digital. Nosso N.º do boleto: " & Replace(DTOAssistenteRecebimento.SeuNumeroBoleto, "'", "''") & "'")
                sql.Append(String.Format(" ,  {0} ", 0))
                sql.Append(String.Format(" ,  {0} ", 0))
                sql.Append(String.Format(" ,  {0} ", MetodosGerais.FormatarDataBD(Date.Now)))
                sql.Append(String.Format(" ,  {0} ", 0))
                sql.Append(String.Format(" ,  {0} ", 0))
                ' ClienteVenda_es is written as NULL, and the row has no client link.
                sql.Append(" ,  NULL ")
                sql.Append(String.Format(" ,  {0} ", 13))
                sql.Append(String.Format(" ,  '{0}' ", Replace(obraFisc, "'", "''")))
                sql.Append(" ); ")

                ' When executar is True the statement runs through ExecuteSql with no parameters,
                ' as plain command text.
                If executar Then
                    obraReserva.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                    Return String.Empty
                End If

                Return sql.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
