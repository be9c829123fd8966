' Helper routines of the receipt manager: they resolve residue due dates from general settings,
' map receipt locations to status codes, and find other open Pix charges that cover the parcels
' being received. They also update or delete single receivable parcels, reset deposit
' reconciliation, and settle a sale once it has no open receivables. Finally they copy a received
' sale and its clients, parcel log and items into the "received" tables. Most database work is
' done by building SQL text and running it through repository objects. The Consulta* functions
' load the rows that the GravarDados* copy routines then walk one by one.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio 
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.Fiscal.Comp.Gerenciadores
Imports System.Text
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Fiscal
Imports Newtonsoft.Json.Linq
Imports Talledex.UAU.Fiscal.Dtos.ContaReceber
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Recebimentos.DTOS
Imports UAU.Vendas.Models.MovimentarFluxoVenda
Imports UAU.Vendas.Services.Enums
Imports Newtonsoft.Json
Imports Talledex.UAU.Vendas.DAO
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Dtos.Parametros
Imports Talledex.UAU.Vendas.Gerenciadores.Services
Imports UAU.Recebimentos.Rest.ArgCodigoBarra
Imports Talledex.UAU.Hibrido.Services
Imports Talledex.UAU.Hibrido.Services.DTOs
Imports UAU.Vendas.Helpers.Cache
Imports System.Web.Script.Serialization
Imports Talledex.UAU.Vendas.ItensRecebidas.Services
Imports UAU.RegistroRecebiveis.Repositorio.Dto
Imports UAU.Recebimentos.Helpers
Imports UAU.Vendas.DTO.RegistroRecebiveis
Imports UAU.Vendas.Helpers
Imports UAU.Vendas.Services
Imports UAU.Vendas.DAO.Helpers
Imports UAU.Vendas.Services.Helpers
Imports UAU.RegistroRecebiveis.Rest

Namespace Gerenciadores


Partial Public Class GerRecebimento


    'caso origem seja 7 ou 11 buscaremos a data de parametros de recebimento associativo 2 ou 1
    Private Function BuscaDataConfigFinanciamentoAssociativo(ByVal origem As Integer, ByVal dtRecebimento As DateTime) As String
        ' Repository over ConfigGerais; after loading, Valor_cfg is read from the first row of the
        ' result.
        Dim repConfig As New ConfigGerais
        Dim ValorConfig As String = ""
        Dim ConfiguracaoPesquisa As String = ""

        Try
            'Identificamos qual parametro de recebimento associativo sera buscado
            Select Case origem
                Case 7
                    ' The pairing is crosswise: origin 7 reads the setting ending in 2 and origin
                    ' 11 reads the one ending in 1.
                    ConfiguracaoPesquisa = "VctoResiduoRecebAssociativo2"

                Case 11
                    ConfiguracaoPesquisa = "VctoResiduoRecebAssociativo1"

                Case Else
                    ' Any other origin skips the lookup entirely. The returned text comes from
                    ' DateTime.MinValue in the current culture, not the dd/MM/yyyy format the
                    ' other paths produce.
                    Return DateTime.MinValue.ToString
            End Select


            'Aqui buscamos o parametro, caso encontre irá atribuir em ValorConfig
            repConfig.LoadFromSqlRepository("SELECT * FROM ConfigGerais WITH(NOLOCK) WHERE Configuracao_cfg = '" & ConfiguracaoPesquisa & "'")
            ' If no setting row exists, ValorConfig keeps its initial value and
            ' CalculaNovaDataResiduo finds no valid action in it, so no date is produced.
            If repConfig.DefaultView.RecordCount > 0 Then
                ValorConfig = repConfig.Valor_cfg.ToString
            End If


            'Calcula a data associativa
            Return CalculaNovaDataResiduo(ValorConfig, dtRecebimento)


        Catch ex As Exception
            Throw


        End Try

    End Function


    ''' <summary>
    ''' Turns a setting value of the form action|argument into a date string, using the receipt date
    ''' when the action needs it. Returns an empty string when the action is missing, unknown or
    ''' lacks a usable argument.
    ''' </summary>
    Private Function CalculaNovaDataResiduo(ByVal data As String, ByVal dtRecebimento As DateTime) As String

        Dim dataFormatada As String = ""
        Dim Acao As Integer
        Dim Valor As Integer
        Dim dados As String()

        'Divide nosso parametro, delimitado por "|"
        '0|xx/xx/xxxx ou 1|x ou 2|x...
        dados = data.Split("|")

        Try
            ' Split always returns at least one element, so this guard holds for any string. The
            ' real filtering happens in the TryParse of the action field.
            If dados.Length > 0 Then
                ' If the action field is not an integer, none of the cases runs and the empty
                ' result is returned.
                If Integer.TryParse(dados(0), Acao) Then 'status acao
                    Select Case Acao
                        Case 0 'fixo
                            ' The fixed value is read from the second field (index 1) and returned
                            ' as stored, with no date parsing. It must be present and non-empty or
                            ' the result is "".
                            If (dados.Length >= 2) AndAlso Not String.IsNullOrEmpty(dados(1)) Then
                                dataFormatada = dados(1)
                            End If

                        Case 1 'data recebimento
                            ' Action 1 ignores any second field and just formats the receipt date
                            ' as day/month/year.
                            dataFormatada = dtRecebimento.ToString("dd/MM/yyyy")

                        Case 2 'meses, 2o array
                            ' For example, "2|3" adds three months to the receipt date. Negative
                            ' values move it back, while zero or a non-numeric argument leaves the
                            ' result empty.
                            If (dados.Length >= 2) AndAlso Integer.TryParse(dados(1), Valor) AndAlso Valor <> 0 Then 'caso valor seja <> 0
                                ' DateAdd by month keeps the day when it can and otherwise moves
                                ' to the last day of the target month.
                                dataFormatada = (DateAdd(DateInterval.Month, Valor, dtRecebimento).ToString("dd/MM/yyyy"))
                            End If

                        ' Unknown actions fall through deliberately, leaving the result empty.
                        Case Else 'nao faz nada

                    End Select
                End If

            End If

            Return dataFormatada

        Catch ex As Exception
            Throw
        End Try
    End Function




    ''' <summary>
    ''' Maps a receipt location code to the status code used for Pix receipts. No return type is
    ''' declared, so it returns Object holding an Integer. Code 0 and every code not listed both map
    ''' to 4; for example, location 6 gives 8 and location 10 gives 6.
    ''' </summary>
    Private Function VerificaNovoStatusParaPix(ByVal LocalReceb As Integer)

        Select Case LocalReceb

            Case 0 'Não Definido
                Return 4

            Case 8 'Venda Distratada
                Return 27

            Case 6 'Atraso
                Return 8

            Case 7 'Cartorio
                Return 28

            Case 1 'Dev. da venda
                Return 29

            Case 3 ' Trans. de Vendas
                Return 25

            Case 4 ' Trans. obras
                Return 26

            Case 2 'Baixa venda canc.
                Return 30

            Case 9 'Adimplent
                Return 3


            Case 5 'Ação Jurídica
                Return 31

            Case 10 'devolução antecipda
                Return 6

            Case Else
                Return 4

        End Select

    End Function

    ''' <summary>
    ''' Finds the distinct txid and issuing company of Pix charges with status 1 and transaction
    ''' type 0 that are linked to any of the given sale parcels. The charge whose txid was just
    ''' received is left out of the results.
    ''' </summary>
    Private Function RetornarCobrancasPixDasParcelas(parcelas As List(Of DTORecebimentoParcela), txidRecebido As String, empresa As Short) As PixTransacaoCob
        Dim sbSQL As New StringBuilder()
        Dim repPixTransacaoCob As New PixTransacaoCob

        With sbSQL
            .AppendLine("SELECT DISTINCT PixTransacaoCob.Txid_Ptc, PixTransacaoCob.EmpresaPixEmissor_ptc ")
            .AppendLine("FROM   PixTransacaoCob")
            .AppendLine("INNER JOIN PixTransacaoCobParcelas")
            .AppendLine("  ON  PixTransacaoCobParcelas.Id_Ptc = PixTransacaoCob.Id_Ptc")
            .AppendLine("WHERE PixTransacaoCob.StatusPixCob_Ptc = 1 AND ")
            .AppendLine(" PixTransacaoCob.TipoTransacao_Ptc = 0 AND ")

            ' Without a received txid, no exclusion is added and every matching charge is
            ' returned.
            If Not String.IsNullOrEmpty(txidRecebido) Then
                .AppendLine($" Pixtransacaocob.Txid_Ptc <> '{txidRecebido.Replace("'", "''")}' AND ")
            End If

            .AppendLine("(")

            ' Each parcel adds one parenthesised condition on its full key: obra, sale, parcel
            ' number, type, general parcel number and company. The conditions are joined by OR.
            For Each parc In parcelas
                .Append($" ( PixTransacaoCobParcelas.Obra_Ptcp = '{parc.Obra?.Replace("'", "''")}' AND NumVend_Ptcp = {parc.NumVenda} AND NumParc_Ptcp = {parc.NumParc} ")
                .Append($"  AND Tipo_Ptcp = '{parc.TipoParc?.Replace("'", "''")}' AND NumParcGer_Ptcp = {parc.NumParcGer} AND Empresa_Ptcp = {empresa} ) OR ")
            Next

            ' Strips the trailing "OR " left after the last parcel's condition, before the group
            ' is closed. This step expects the loop to have appended at least one condition.
            sbSQL.Remove(sbSQL.Length - 3, 3)
            .AppendLine(")")
        End With

        ' The repository runs the assembled query and is returned loaded, so the caller reads the
        ' txid and company columns from it.
        repPixTransacaoCob.LoadFromSqlRepository(sbSQL.ToString())


        Return repPixTransacaoCob
    End Function

    ''' <summary>
    ''' Same search as RetornarCobrancasPixDasParcelas but for proposal parcels: it uses transaction
    ''' type 1 and the proposal link table. NumVenda of each DTO is used as the proposal number, and
    ''' obra is not part of the key. No return type is declared, so the loaded PixTransacaoCob comes
    ''' back as Object.
    ''' </summary>
    Private Function RetornarCobrancasPixDasParcelasProposta(parcelasProposta As List(Of DTORecebimentoParcela), txidRecebido As String, empresa As Short)
        Dim sbSQL As New StringBuilder()
        Dim repPixTransacaoCob As New PixTransacaoCob

        With sbSQL
            .AppendLine("SELECT DISTINCT PixTransacaoCob.Txid_Ptc, PixTransacaoCob.EmpresaPixEmissor_ptc ")
            .AppendLine("FROM   PixTransacaoCob")
            .AppendLine("INNER JOIN PixTransacaoCobParcelasProposta ")
            .AppendLine("   ON  PixTransacaoCobParcelasProposta.IdPtc_Ptcpp = PixTransacaoCob.Id_Ptc ")
            .AppendLine("WHERE  PixTransacaoCob.StatusPixCob_Ptc = 1 AND ")
            .AppendLine("    PixTransacaoCob.TipoTransacao_Ptc = 1 AND ")
            If Not String.IsNullOrEmpty(txidRecebido) Then
                .AppendLine($" Pixtransacaocob.Txid_Ptc <> '{txidRecebido.Replace("'", "''")}' AND ")
            End If
            .AppendLine("(")

            For Each parc In parcelasProposta
                .Append($" (NumProp_Ptcpp = {parc.NumVenda} AND NumParc_Ptcpp = {parc.NumParc} ")
                .Append($"  AND Tipo_Ptcpp = '{parc.TipoParc?.Replace("'", "''")}' AND NumParcGer_Ptcpp = {parc.NumParcGer} AND Empresa_Ptcpp = {empresa} ) OR ")
            Next

            ' Drops the final "OR " after the last proposal condition, exactly as in the sale
            ' version.
            sbSQL.Remove(sbSQL.Length - 3, 3)
            .AppendLine(")")
        End With

        repPixTransacaoCob.LoadFromSqlRepository(sbSQL.ToString())

        Return repPixTransacaoCob
    End Function

    ''' <summary>
    ''' Runs one set-based update that clears Conciliado_Dep on deposits currently marked as
    ''' reconciled, according to the LEFT JOIN to Extrato and its WHERE filter.
    ''' </summary>
    Public Sub AtualizarColunaConciliarDeposito()

        Try
            Using repDeposito As New Depositos
                ' The join compares Numero_doc as text, which is why the deposit number is cast to
                ' VARCHAR(26). Company, bank, account and date must also be equal for a statement
                ' line to match.
                repDeposito.ExecuteSql(" UPDATE Depositos SET Depositos.Conciliado_Dep = 0
                                              FROM   Depositos       
                                              LEFT JOIN Extrato
                                                 ON  Extrato.Empresa_doc = Depositos.Empresa_dep
                                                 AND Extrato.Banco_doc   = Depositos.Banco_Dep
                                                 AND Extrato.Conta_doc   = Depositos.Conta_Dep
                                                 AND Extrato.Numero_doc  = CAST(Depositos.Numero_Dep AS VARCHAR(26))
                                                 AND Extrato.Data_doc    = Depositos.Data_Dep
                                              WHERE  Depositos.Conciliado_Dep = 1
                                                 AND Extrato.Empresa_doc IS NULL
                                                 AND Extrato.Tipo_doc = 1")
            End Using


        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Replaces the numeric "your number" with the value taken from the VB6 text field. It then
    ''' clears that text field so that only the numeric field carries the value onward.
    ''' </summary>
    Private Sub PreencherSeuNumero(ByRef DTO As DTOAssistenteRecebimento)
        'Se informado no pdv será passado o valor do campo todo ,caso contrario pegamos o valor do campo formatado pelo usuario.
        DTO.SeuNumeroBoleto = MetodosGerais.Dbl(DTO.SeuNumeroBoletoVB6)
        DTO.SeuNumeroBoletoVB6 = String.Empty
    End Sub

    ''' <summary>
    ''' Builds a code of one letter per payment kind present, always in the order C, B, D, E, T. For
    ''' example, cheques plus cash give "CD", cash plus card give "DT", and no payments give an
    ''' empty string.
    ''' </summary>
    Private Function IdentificaFormasPgto(ByVal dtoFormaPagamento As DTOFormaPagamento) As String
        Dim parametroRecebimento As String = String.Empty

        Try
            If dtoFormaPagamento.Cheques.Count > 0 Then
                parametroRecebimento = parametroRecebimento & "C"
            End If

            If dtoFormaPagamento.Bens.Count > 0 Then
                parametroRecebimento = parametroRecebimento & "B"
            End If

            If dtoFormaPagamento.Dinheiro.Count > 0 Then
                parametroRecebimento = parametroRecebimento & "D"
            End If

            If dtoFormaPagamento.CredEletro.Count > 0 Then
                parametroRecebimento = parametroRecebimento & "E"
            End If

            If dtoFormaPagamento.Cartao.Count > 0 Then
                parametroRecebimento = parametroRecebimento & "T"
            End If

            Return parametroRecebimento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Settles a sale only when the receivables lookup returns zero rows. In that case it updates
    ''' the sale status, then the tax-responsibility data for the receipt date, then deletes the
    ''' sale's table data. The deletion is always the last step.
    ''' </summary>
    Private Sub QuitarVendaRecebida(ByVal empresa As Integer, obra As String, numVenda As Integer, dataRecebimento As DateTime, usuario As String)
        Dim gerVenda As New Comp.GerVenda
        Dim gerVenda2 As New Gerenciadores.GerVenda
        Dim contasReceber As New ContasReceber

        Try
            'Verifica se existem parcelas em aberto para esta venda.
            If gerVenda.BuscarContasReceberPorVenda(empresa, obra, numVenda).RowCount = 0 Then
                gerVenda.AlteraStatusVenda(empresa, obra, numVenda, True, False, True, usuario)
                gerVenda.AtualizarRespContaTributoParcVenda(empresa, obra, numVenda, dataRecebimento)
                gerVenda2.ExcluirDadosTabelasVenda(empresa, obra, numVenda)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub VerificaSimulacaoDistrato(empresa As Integer, obra As String, numVenda As Integer, usuarioLogado As String)
        Dim gerVenda As New Comp.GerVenda
        Dim vendaHist As New VendaHist

        Try
            ' The simulation is deleted only if at least one is found, so calling this for a sale
            ' without one does nothing.
            If gerVenda.VendaPossuiSimulacaoDeDistrato(empresa, obra, numVenda).RowCount > 0 Then
                gerVenda.ExcluirSimulacaoDeDistratoDaVenda(empresa, obra, numVenda, usuarioLogado, True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes a new residue value and sets Status_Prc to 0 on exactly one parcel. The parcel is
    ''' identified by sale, parcel number, type, obra, general parcel number and company.
    ''' </summary>
    Public Sub AtualizarValorResiduo(empresa As Integer, ByVal obra As String, ByVal numVenda As Integer,
                                      ByVal numParc As Integer, ByVal tipoParc As String,
                                      ByVal numParcGer As Integer, valorResiduo As Double)

        Dim sbUpdate As New StringBuilder
        Dim repContasReceber As New ContasReceber

        Try

            With sbUpdate
                .Append(" UPDATE " & repContasReceber.QuerySource & " SET ")
                ' Double.ToString uses the current culture, so a decimal comma is turned into the
                ' point SQL expects. For example, 1234,5 becomes 1234.5.
                .Append("ValorResiduo_Prc" & " = " & valorResiduo.ToString().Replace(",", ".") & ", ")
                .Append("Status_Prc" & " = " & "0" & " ")
                .Append(" WHERE ")
                .Append("NumVend_prc" & " = " & numVenda & " AND ")
                .Append("NumParc_Prc" & " = " & numParc & " AND ")
                ' Single quotes in text keys are doubled so that the value stays inside its SQL
                ' string literal.
                .Append("Tipo_Prc" & " = " & "'" & tipoParc?.Replace("'", "''") & "' AND ")
                .Append("Obra_Prc" & " = " & "'" & obra?.Replace("'", "''") & "' AND ")
                .Append("NumParcGer_Prc" & " = " & numParcGer & " AND ")
                .Append("Empresa_prc" & " = " & empresa & " ")
            End With

            repContasReceber.ExecuteSql(sbUpdate.ToString)

        Catch ex As Exception
            Throw
        Finally

            If sbUpdate IsNot Nothing Then
                sbUpdate = Nothing
            End If

            If repContasReceber IsNot Nothing Then
                repContasReceber = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the receivable parcel matching the same six-part key used by AtualizarValorResiduo,
    ''' so both target the same row for the same arguments.
    ''' </summary>
    Public Sub ExcluirDadosContasReceber(empresa As Integer, ByVal obra As String, ByVal numVenda As Integer,
                                      ByVal numParc As Integer, ByVal tipoParc As String,
                                      ByVal numParcGer As Integer)

        Dim sbUpdate As New StringBuilder
        Dim repContasReceber As New ContasReceber

        Try

            With sbUpdate
                .Append(" DELETE FROM " & repContasReceber.QuerySource)
                .Append(" WHERE ")
                .Append("NumVend_prc" & " = " & numVenda & " AND ")
                .Append("NumParc_Prc" & " = " & numParc & " AND ")
                .Append("Tipo_Prc" & " = " & "'" & tipoParc?.Replace("'", "''") & "' AND ")
                .Append("Obra_Prc" & " = " & "'" & obra?.Replace("'", "''") & "' AND ")
                .Append("NumParcGer_Prc" & " = " & numParcGer & " AND ")
                .Append("Empresa_prc" & " = " & empresa & " ")
            End With

            repContasReceber.ExecuteSql(sbUpdate.ToString)

        Catch ex As Exception
            Throw
        Finally

            If sbUpdate IsNot Nothing Then
                sbUpdate = Nothing
            End If

            If repContasReceber IsNot Nothing Then
                repContasReceber = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Copies the sale into VendasRecebidas with a single statement. That statement is built by
    ''' MontaInsertInto from the sale recordset, the target table name and the tag VRec.
    ''' </summary>
    Public Sub GravarDadosVendasRecebidas(empresa As Integer, obra As String, numVenda As Integer)
        'Buscaremos os dados desta venda e gravaremos em vendasrecebidas
        Dim rsVenda As UAUADODB.Recordset
        Dim gerVenda As New Comp.GerVenda
        Dim sSql As String

        Dim repVendas As New VendasRecebidas

        Try

            'Buscaremos os dados da venda para inserirmos em vendasrecebidas
            rsVenda = gerVenda.ConsultarVenda(empresa, obra, numVenda)
            'Gravamos os dados da venda na tabela VendasRecebidas
            sSql = MontaInsertInto(rsVenda, "VendasRecebidas", "VRec")
            repVendas.ExecuteSql(sSql)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Copies each client row of the sale into VendaRecClientes, one INSERT per row.
    ''' </summary>
    Public Sub GravarDadosVendaRecClientes(empresa As Integer, obra As String, numVenda As Integer)
        'busca dados de vendaclientes e grava em vendarecclientes
        Dim sSql As String
        Dim repVendaRecClientes As New VendaRecClientes
        Dim repVendaClientes As New VendaClientes

        Try

            'Buscaremos os dados no UAU
            repVendaClientes = ConsultaDadosVendaClientes(empresa, obra, numVenda)
            'Listamos VendaClientes e inserimos em VendaRecClientes
            While Not repVendaClientes.DefaultView.EOF
                ' MontaInsertInto reads the row the view is currently on, so MoveNext below must
                ' follow each execution or the loop would repeat the same row forever. An empty
                ' result is already at EOF, so nothing is inserted.
                sSql = MontaInsertInto(repVendaClientes.DefaultView, "VendaRecClientes", "Vrc")
                repVendaRecClientes.ExecuteSql(sSql)

                repVendaClientes.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies each parcel-log row of the sale into VendRecLogParc, using the same row-by-row
    ''' pattern as the client copy.
    ''' </summary>
    Public Sub GravarDadosVendRecLogParc(empresa As Integer, obra As String, numVenda As Integer)
        'buscando dados de logparc e grava em vendrecclogparc
        Dim sSql As String
        Dim repVendasLogParc As New VendasLogParc
        Dim repVendRecLogParc As New VendRecLogParc

        Try
            'buscando os dados de logparc
            repVendasLogParc = ConsultaDadosVendasLogParc(empresa, obra, numVenda)
            'listamos repVendLogParc e inserimos em repVendRecLogParc
            While Not repVendasLogParc.DefaultView.EOF
                ' The statement is built from the current row with the tag Vrl, and the cursor is
                ' advanced only after that statement has run.
                sSql = MontaInsertInto(repVendasLogParc.DefaultView, "VendRecLogParc", "Vrl")
                repVendRecLogParc.ExecuteSql(sSql)

                repVendasLogParc.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies each item row of the sale into ItensRecebidas. The repository named repItensVendas is
    ''' the one that writes, and repItensVenda is the one read from.
    ''' </summary>
    Public Sub GravarDadosItensRecebidas(empresa As Integer, obra As String, numVenda As Integer)
        'buscando dados de itens vendas para grava em itensrecebidas
        Dim sSql As String
        Dim repItensVenda As New Repositorio.ItensVenda
        Dim repItensVendas As New Repositorio.ItensRecebidas

        Try
            'Buscando dados de itens venda para empresa, obra e venda
            repItensVenda = ConsultaDadosItensVenda(empresa, obra, numVenda)
            'Listamos os itens vendas e gravamos em ItensRecebidas
            While Not repItensVenda.DefaultView.EOF
                ' One INSERT is produced per item row, tagged Itr.
                sSql = MontaInsertInto(repItensVenda.DefaultView, "ItensRecebidas", "Itr")
                repItensVendas.ExecuteSql(sSql)

                repItensVenda.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the client rows of one sale by company, obra and sale number.
    ''' </summary>
    Public Function ConsultaDadosVendaClientes(empresa As Integer, obra As String, numVenda As Integer) As VendaClientes
        Dim repVendaClientes As New VendaClientes

        Try

            With repVendaClientes
                .Where.Empresa_cven.Value = empresa
                .Where.Obra_CVen.Value = obra
                .Where.Num_CVen.Value = numVenda
                ' Passing "AND" makes all three filters apply together instead of any one of them.
                .Query.Load("AND")
            End With

            Return repVendaClientes

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the parcel-log rows of one sale, filtered by company, obra and sale number combined
    ''' with AND.
    ''' </summary>
    Public Function ConsultaDadosVendasLogParc(empresa As Integer, obra As String, numVenda As Integer) As VendasLogParc
        Dim repVendasLogParc As New VendasLogParc

        Try

            With repVendasLogParc
                .Where.Empresa_vlp.Value = empresa
                .Where.Obra_Vlp.Value = obra
                .Where.NumVen_Vlp.Value = numVenda
                .Query.Load("AND")
            End With

            Return repVendasLogParc

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the item rows of one sale by company, obra and sale number, all required together.
    ''' </summary>
    Public Function ConsultaDadosItensVenda(empresa As Integer, obra As String, numVenda As Integer) As Repositorio.ItensVenda
        Dim repItensVenda As New Repositorio.ItensVenda

        Try

            With repItensVenda
                .Where.Empresa_itv.Value = empresa
                .Where.Obra_Itv.Value = obra
                .Where.NumVend_Itv.Value = numVenda
                .Query.Load("AND")
            End With

            Return repItensVenda

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class

End Namespace
