' Reads a sale's old parameter log and deletes distrato records tied to a sale, either at once or
' as returned SQL text. BuscaParamAntigo merges two log tables into one recordset. For simulation
' deletion, RetornaNumeroDaSimulacaoDeDistratoDaVenda finds the single history entry of
' maintenance type 3 and its distrato number. ExcluirSimulacaoDeDistratoDaVenda then deletes
' through ExcluirDistratoDeVenda, while ExcluirSimulacaoDeDistratoDaVendaSQL returns the same
' steps as a semicolon-joined script. PodeExcluirDistratoAditivo checks dependent aditivos, linked
' payment processes and approval status, and reports the outcome through a ResultadoExecucao.
Option Strict Off
Option Explicit On

Imports System.Text
Imports UAU.Comp.SisPgto
Imports UAU.Interfaces.Infra.Mensagens
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DocumentosDigitais.Comp.Integracao

Imports Talledex.UAU.Repositorio.Entidades

Imports UAU.Repositorio
Imports Talledex.UAU.Pagamentos
Imports UAU.Repositorio.Helpers
Imports UAU.DocumentosDigitais.Comp.Integracao.Helpers
Imports Talledex.UAU.Comp.Integracao
Imports UAU.Repositorio.Constantes
Imports Talledex.UAU.Comp.IGestaoVendas
Imports Talledex.UAU.Repositorio.DocumentoDigitalAssinaturas
Imports Talledex.UAU.Repositorio.DocumentoDigitals

Partial Public Class GerVenda


#Region "Vendas - Atualização de Campos de Parametrização"

    '**************************************************************************************************
    'Data      : 27/09/2005
    'Objetivo  : Retornar os parâmetros antigos da venda (regra antiga)
    '**************************************************************************************************
    Public Function BuscaParamAntigo(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As UAUADODB.Recordset
        ' Holds the single statement built from the two generated SELECTs joined by UNION.
        Dim sql As New System.Text.StringBuilder
        Try
            Dim log As New Repositorio.VendasLogParc()
            log.Query.AddResultColumn("Empresa_vlp")
            log.Query.AddResultColumn("Obra_Vlp")
            log.Query.AddResultColumn("NumVen_Vlp")
            log.Query.AddResultColumn("NumParam_Vlp")
            log.Query.AddResultColumn("Tipo_Vlp")
            log.Query.AddResultColumn("NumParc_Vlp")
            log.Query.AddResultColumn("Valor_Vlp")
            log.Query.AddResultColumn("Juros_Vlp")
            log.Query.AddResultColumn("Como_Vlp")
            log.Query.AddResultColumn("IdxReaj_Vlp")
            log.Query.AddResultColumn("Amort_Vlp")
            log.Query.AddResultColumn("BeginEnd_Vlp")
            log.Query.AddResultColumn("DtParc_Vlp")
            log.Query.AddResultColumn("DtJuros_Vlp")
            log.Query.AddResultColumn("DtReaj_Vlp")
            log.Query.AddResultColumn("DtJurosComJuros_vlp")
            log.Query.AddResultColumn("DataSegJuros_vlp")
            log.Query.AddResultColumn("PorcSegJuros_vlp")
            log.Query.AddResultColumn("CarenciaAtraso_vlp")
            log.Query.AddResultColumn("CarenciaAtrasoCorrecao_vlp")
            log.Query.AddResultColumn("CobrarJurosProRata_vlp")
            log.Query.AddResultColumn("CobrarJurosProRataPrimeiroMes_Vlp")
            ' Every filter is written into the SQL as a literal because UseParameter is False.
            ' Numbers go in through ToString, and obra must be quoted and escaped by hand.
            log.Where.NumVen_Vlp.Value = numVenda.ToString
            log.Where.NumVen_Vlp.UseParameter = False
            ' Doubling single quotes keeps obra inside one SQL string literal. For example, A'1
            ' becomes 'A''1'.
            log.Where.Obra_Vlp.Value = String.Concat("'", Replace(obra, "'", "''"), "'")
            log.Where.Obra_Vlp.UseParameter = False
            log.Where.Empresa_vlp.Value = empresa.ToString
            log.Where.Empresa_vlp.UseParameter = False


            ' Lists the same 22 columns in the same order as the first query, since UNION pairs
            ' columns by position. The result's column names are the _Vlp names from the first
            ' SELECT.
            Dim vendRecLog As New Repositorio.VendRecLogParc()
            vendRecLog.Query.AddResultColumn("Empresa_vrl")
            vendRecLog.Query.AddResultColumn("Obra_Vrl")
            vendRecLog.Query.AddResultColumn("NumVen_Vrl")
            vendRecLog.Query.AddResultColumn("NumParam_Vrl")
            vendRecLog.Query.AddResultColumn("Tipo_Vrl")
            vendRecLog.Query.AddResultColumn("NumParc_Vrl")
            vendRecLog.Query.AddResultColumn("Valor_Vrl")
            vendRecLog.Query.AddResultColumn("Juros_Vrl")
            vendRecLog.Query.AddResultColumn("Como_Vrl")
            vendRecLog.Query.AddResultColumn("IdxReaj_Vrl")
            vendRecLog.Query.AddResultColumn("Amort_Vrl")
            vendRecLog.Query.AddResultColumn("BeginEnd_Vrl")
            vendRecLog.Query.AddResultColumn("DtParc_Vrl")
            vendRecLog.Query.AddResultColumn("DtJuros_Vrl")
            vendRecLog.Query.AddResultColumn("DtReaj_Vrl")
            vendRecLog.Query.AddResultColumn("DtJurosComJuros_Vrl")
            vendRecLog.Query.AddResultColumn("DataSegJuros_vrl")
            vendRecLog.Query.AddResultColumn("PorcSegJuros_vrl")
            vendRecLog.Query.AddResultColumn("CarenciaAtraso_vrl")
            vendRecLog.Query.AddResultColumn("CarenciaAtrasoCorrecao_vrl")
            vendRecLog.Query.AddResultColumn("CobrarJurosProRata_vrl")
            vendRecLog.Query.AddResultColumn("CobrarJurosProRataPrimeiroMes_vrl")
            vendRecLog.Where.NumVen_Vrl.Value = numVenda.ToString
            vendRecLog.Where.NumVen_Vrl.UseParameter = False
            vendRecLog.Where.Obra_Vrl.Value = String.Concat("'", Replace(obra, "'", "''"), "'")
            vendRecLog.Where.Obra_Vrl.UseParameter = False
            vendRecLog.Where.Empresa_vrl.Value = empresa.ToString
            vendRecLog.Where.Empresa_vrl.UseParameter = False
            ' UNION, not UNION ALL, so a row that is identical in both log tables comes back only
            ' once.
            sql.Append(log.Query.GenerateSQL("AND") & " UNION " & vendRecLog.Query.GenerateSQL("AND"))

            ' The combined text is run through the VendasLogParc object, and the recordset goes
            ' straight back to the caller.
            Return log.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            ' A bare Throw passes the exception up with its original stack trace. The same
            ' Try/Throw pattern appears in the methods below.
            Throw
        End Try

    End Function
#End Region

#Region "Vendas - Exclusão de Distrato"


    ''' <summary>
    ''' Writes the whole VendasInfo through Vendas.Alter. The catch only rethrows, so any failure
    ''' reaches the caller unchanged.
    ''' </summary>
    Public Sub AtualizaVendas(ByVal vendasInfo As VendasInfo)
        Dim vendas As New Vendas

        Try
            vendas.Alter(vendasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as AtualizaVendas, for the VendasRecebidas table.
    ''' </summary>
    Public Sub AtualizaVendasRecebidas(ByVal vendasRecInfo As VendasRecebidasInfo)
        Dim venRecObj As New VendasRecebidas

        Try
            venRecObj.Alter(vendasRecInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se a venda possui lançamentos na ContasReceber
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numero"></param>
    ''' <returns>Boolean</returns>
    Public Function VendaPossuiParcelasAReceber(empresa As Short, obra As String, numero As Integer) As Boolean
        ' Stays False unless the query returns a row.
        Dim resultado As Boolean
        Dim venda As String

        Using contasReceberObj As New Repositorio.ContasReceber()
            With contasReceberObj
                ' TOP 1 is enough because only existence matters. Any ContasReceber row for this
                ' empresa, obra and sale makes the answer True.
                venda = String.Format("SELECT TOP 1 Empresa_prc
                                                    FROM   ContasReceber
                                                    WHERE  Empresa_prc = {0}
                                                       AND Obra_Prc    ='{1}'
                                                       AND NumVend_prc = {2}", empresa, Replace(obra, "'", "''"), numero)
                Try
                    ' A non-empty recordset (EOF False) means the sale has at least one receivable
                    ' entry.
                    resultado = Not .ExecuteSql(venda).EOF
                Catch ex As Exception
                    Throw
                End Try
            End With
        End Using

        Return resultado

    End Function

    ''' <summary>
    ''' Loads the distrato by its full key and stores PermitirGerarProcessoPagamento in
    ''' PermitirGerarProcDistNaoAprov_vdd. The key order passed is Empresa, NumeroDaVenda,
    ''' numeroHistorico, NumDistrato, Obra. Returns False and changes nothing when no record matches
    ''' the key.
    ''' </summary>
    Public Function PermitirGerarProcessoPagamentoParaDistratoNaoAprovado(Empresa As Integer, Obra As String, NumeroDaVenda As Integer,
                                                                          numeroHistorico As Integer, NumDistrato As Integer,
                                                                          PermitirGerarProcessoPagamento As Boolean) As Boolean

        Dim vendaDistratoObj As New VendaDistrato
        Dim vendaDistratoInfo As VendaDistratoInfo

        Try
            If vendaDistratoObj.LoadByPrimaryKey(Empresa, NumeroDaVenda, numeroHistorico, NumDistrato, Obra) Then

                ' Copies the loaded record, changes only the one flag, and writes the record back.
                vendaDistratoInfo = vendaDistratoObj.GetInfoData
                vendaDistratoInfo.PermitirGerarProcDistNaoAprov_vdd = PermitirGerarProcessoPagamento
                vendaDistratoObj.Alter(vendaDistratoInfo)

                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o numero do historico e simulação de distrato de uma venda
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numeroVenda"></param>
    ''' <remarks></remarks>
    Private Sub RetornaNumeroDaSimulacaoDeDistratoDaVenda(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer,
                                                               ByRef numeroHistorico As Integer, ByRef numeroDistrato As Integer)

        Dim vendaHistObj As New VendaHist
        Dim rst As UAUADODB.Recordset

        ' Joins each history entry to its distratos on all four key parts. Only entries with
        ' TipoMnt_vhist = 3 are kept, which is the type this file treats as a distrato simulation.
        Dim sqlVendaHist As String = String.Format(" SELECT VendaHist.Num_vhist, " &
                                                          "VendaDistrato.Num_vdd " &
                                                          " FROM   VendaHist " &
                                                          "INNER JOIN VendaDistrato " &
                                                          "   ON  VendaDistrato.Empresa_vdd  = VendaHist.Empresa_vhist " &
                                                          "   AND VendaDistrato.Obra_vdd     = VendaHist.Obra_vhist " &
                                                          "   AND VendaDistrato.NumVend_vdd  = VendaHist.NumVend_vhist " &
                                                          "   AND VendaDistrato.NumVhist_vdd = VendaHist.Num_vhist" &
                                                          " WHERE  VendaHist.Empresa_vhist =  {0} " &
                                                          "    AND VendaHist.Obra_vhist    = '{1}' " &
                                                          "   AND VendaHist.NumVend_vhist =  {2} " &
                                                          "    AND VendaHist.TipoMnt_vhist =  3 ", empresa, Replace(obra, "'", "''"), numeroVenda)
        rst = vendaHistObj.ExecuteSql(sqlVendaHist)

        ' Both ByRef outputs are reset to 0 first, so callers see 0/0 whenever no usable row is
        ' found.
        numeroHistorico = 0
        numeroDistrato = 0

        If Not rst.EOF Then
            ' Values are copied only when exactly one row matches. With zero or several matching
            ' rows both outputs stay 0, and the callers then skip deletion.
            If rst.RecordCount = 1 Then
                numeroHistorico = rst.Fields(0).Value
                numeroDistrato = rst.Fields(1).Value
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exclui a venda de simulação de distrato
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numeroVenda"></param>
    ''' <history>28/01/2014
    '''  - Inclusão de verificação de número do distrato e número do histórico vinculado a venda antes da chamada para exclusão
    ''' </history>
    ''' <remarks></remarks>
    Public Sub ExcluirSimulacaoDeDistratoDaVenda(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer,
                                                 ByVal usuarioLogado As String, ByVal gravarComentario As Boolean)

        Dim numeroDistrato As Integer = 0
        Dim numeroHistorico As Integer = 0

        Try
            ' Fills numeroHistorico and numeroDistrato by reference.
            RetornaNumeroDaSimulacaoDeDistratoDaVenda(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)

            ' Deletes only when both numbers are positive. Otherwise the call returns quietly
            ' without deleting anything.
            If numeroHistorico > 0 AndAlso numeroDistrato > 0 Then
                ' The distrato and its dependent rows are removed before the history entry that
                ' they join to through NumVhist_vdd.
                ExcluirDistratoDeVenda(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
                ' The user name and the gravarComentario flag are passed through only to the
                ' history deletion step.
                ExcluirDadosHistoricoSimulacao(empresa, obra, numeroVenda, numeroHistorico, usuarioLogado, gravarComentario)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Retorna o sql para excluir a venda de simulação de distrato
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numeroVenda"></param>
    ''' <returns></returns>
    ''' <history>28/01/2014
    '''  - Inclusão de verificação de número do distrato e número do histórico vinculado a venda antes da chamada para exclusão
    ''' </history>
    ''' <remarks></remarks>
    Public Function ExcluirSimulacaoDeDistratoDaVendaSQL(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer) As String
        Dim numeroDistrato As Integer = 0
        Dim numeroHistorico As Integer = 0
        Dim sql As String = String.Empty

        Try
            ' Uses the same lookup as ExcluirSimulacaoDeDistratoDaVenda, so both methods act on
            ' the same history/distrato pair.
            RetornaNumeroDaSimulacaoDeDistratoDaVenda(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)

            ' When no single simulation is found the method returns an empty string. Callers that
            ' append this result must allow for that.
            If numeroHistorico > 0 AndAlso numeroDistrato > 0 Then
                sql = ExcluirDistratoDeVendaSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
                ' The distrato script comes first, then the history script, separated by ";". This
                ' matches the order of the direct deletion.
                sql &= ";" & ExcluirHistoricoDaVendaSQL(empresa, obra, numeroVenda, numeroHistorico)
            End If

            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the VendaHist object loaded with every type-3 history row for the sale, and the
    ''' caller inspects the rows itself. Here obra is assigned as it stands, without the quote
    ''' doubling used by the hand-built SQL elsewhere.
    ''' </summary>
    Public Function VendaPossuiSimulacaoDeDistrato(empresa As Short, obra As String, numVenda As Integer) As VendaHist

        Dim vendaHistObj As New VendaHist

        Try

            vendaHistObj.Where.Empresa_vhist.Value = empresa
            vendaHistObj.Where.Obra_vhist.Value = obra
            vendaHistObj.Where.NumVend_vhist.Value = numVenda
            ' Uses the same maintenance type 3 filter as
            ' RetornaNumeroDaSimulacaoDeDistratoDaVenda.
            vendaHistObj.Where.TipoMnt_vhist.Value = 3
            vendaHistObj.Query.Load()

            Return vendaHistObj

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz todas as validações necessárias para poder excluir um distrato (contrato original ou aditivo)
    ''' </summary>
    ''' <param name="empresa">Empresa do distrato</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="numeroVenda">Número da venda</param>
    ''' <param name="numeroHistorico">Número do histórico</param>
    ''' <param name="numeroDistrato">Número do distrato</param>
    ''' <returns>ResultadoExecucao</returns>
    Public Function PodeExcluirDistratoAditivo(empresa As Short, obra As String, numeroVenda As Integer, numeroHistorico As Integer,
                                               ByRef numeroDistrato As Integer) As ResultadoExecucao

        Dim vendaDistratoObj As New VendaDistrato
        Dim rest As UAUADODB.Recordset
        Dim sql As String
        Dim resultadoExecucao As New ResultadoExecucao
        Dim existeDistratoAditivo As Boolean
        Dim tipoMensagem As String
        Dim vendaAprovada As Boolean
        Dim distratoNaoAprovado As Boolean

        Try

            ' Starts as a refusal. Only the branch with no linked payment process sets Sucesso to
            ' True, and later checks can set it back to False.
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Continua = False

            ' QtDistrato counts the records that block deletion. For the original contract
            ' (TipoAditivo_vdd 0), it counts every other distrato in the same history. For an
            ' aditivo, it counts the other type-1 rows only when this Num_vdd is below the
            ' history's highest Num_vdd. Example with Num 1 (original) and 2, 3 (aditivos):
            ' deleting 1 gives 2, deleting 2 gives 1 because 2<3, and deleting 3 gives 0.
            sql = "SELECT VendaDistrato.Empresa_vdd, " & vbCrLf &
                  "       EmpresaProc_vdd, " & vbCrLf &
                  "       ObraProc_vdd, " & vbCrLf &
                  "       NumProc_vdd, " & vbCrLf &
                  "       TipoMnt_vhist, " & vbCrLf &
                  "       Num_vdd, " & vbCrLf &
                  "       TipoAditivo_vdd, " & vbCrLf &
                  "       StatusAprov_vdd, " & vbCrLf &
                  "       CASE WHEN TipoAditivo_vdd = 0 THEN -- Contrato original " & vbCrLf &
                  "                 ISNULL( " & vbCrLf &
                  "                     ( " & vbCrLf &
                  "                         SELECT COUNT(1) " & vbCrLf &
                  "                         FROM   VendaDistrato v " & vbCrLf &
                  "                         WHERE  v.Empresa_vdd = VendaDistrato.Empresa_vdd " & vbCrLf &
                  "                                AND v.Obra_vdd = VendaDistrato.Obra_vdd " & vbCrLf &
                  "                                AND v.NumVend_vdd = VendaDistrato.NumVend_vdd " & vbCrLf &
                  "                                AND v.NumVhist_vdd = VendaDistrato.NumVhist_vdd " & vbCrLf &
                  "                                AND v.Num_vdd <> vendadistrato.Num_vdd " & vbCrLf &
                  "                     ), " & vbCrLf &
                  "                     0 " & vbCrLf &
                  "                 ) " & vbCrLf &
                  "            -- ADITIVO DE DISTRATO " & vbCrLf &
                  "            ELSE ISNULL( " & vbCrLf &
                  "                     ( " & vbCrLf &
                  "                         SELECT COUNT(1) " & vbCrLf &
                  "                         FROM   VendaDistrato v " & vbCrLf &
                  "                         WHERE  v.Empresa_vdd = VendaDistrato.Empresa_vdd " & vbCrLf &
                  "                                AND v.Obra_vdd = VendaDistrato.Obra_vdd " & vbCrLf &
                  "                                AND v.NumVend_vdd = VendaDistrato.NumVend_vdd " & vbCrLf &
                  "                                AND v.NumVhist_vdd = VendaDistrato.NumVhist_vdd " & vbCrLf &
                  "                                AND v.Num_vdd <> vendadistrato.Num_vdd " & vbCrLf &
                  "                                AND v.TipoAditivo_vdd = 1 " & vbCrLf &
                  "                                AND vendadistrato.Num_vdd < ( " & vbCrLf &
                  "                                        SELECT MAX(NUM_VDD) " & vbCrLf &
                  "                                        FROM   VENDADISTRATO VD " & vbCrLf &
                  "                                        WHERE  VD.Empresa_vdd = V.Empresa_vdd " & vbCrLf &
                  "                                               AND VD.Obra_vdd = V.Obra_vdd " & vbCrLf &
                  "                                               AND V.NumVend_vdd = VD.NumVend_vdd " & vbCrLf &
                  "                                               AND V.NumVhist_vdd = VD.numVhist_vdd " & vbCrLf &
                  "                                    ) " & vbCrLf &
                  "                     ), " & vbCrLf &
                  "                     0 " & vbCrLf &
                  "                 ) " & vbCrLf &
                  "       END [QtDistrato] " & vbCrLf &
                  "       --Empresa_vdd, Obra_vdd, NumVend_vdd, NumVhist_vdd, Num_vdd " & vbCrLf &
                  "FROM   VendaDistrato " & vbCrLf &
                  "       INNER JOIN VendaHist " & vbCrLf &
                  "            ON  VendaDistrato.Empresa_vdd = VendaHist.Empresa_vhist " & vbCrLf &
                  "            AND VendaDistrato.Obra_vdd = VendaHist.Obra_vhist " & vbCrLf &
                  "            AND VendaDistrato.NumVend_vdd = VendaHist.NumVend_vhist " & vbCrLf &
                  "            AND VendaDistrato.NumVhist_vdd = VendaHist.Num_vhist " & vbCrLf &
            String.Format(" WHERE  VendaHist.Empresa_vhist = {0} ", empresa) & vbCrLf &
            String.Format(" AND VendaHist.Obra_vhist = '{0}' ", Replace(obra, "'", "''")) & vbCrLf &
            String.Format("       AND VendaHist.NumVend_vhist = {0} ", numeroVenda) & vbCrLf &
            String.Format("       AND VendaHist.Num_vhist = {0} ", numeroHistorico) & vbCrLf &
            String.Format("       AND VendaDistrato.Num_vdd = {0}  ", numeroDistrato)
            rest = vendaDistratoObj.ExecuteSql(sql)

            ' No distrato for this key: returns Sucesso False and Continua False with no message.
            If rest.EOF Then
                Return resultadoExecucao
            End If

            ' The flag is True when TipoAditivo_vdd is 0, the original contract, and that selects
            ' the word "DISTRATO". Any other value selects "ADITIVO", and that word is used in
            ' every message below.
            existeDistratoAditivo = MetodosGerais.Dbl(rest.Fields("TipoAditivo_vdd").Value) = 0D
            tipoMensagem = IIf(existeDistratoAditivo, "DISTRATO", "ADITIVO")

            ' Any blocking record ends validation at once. Sucesso stays False, and the second
            ' message tells which records must be removed first.
            If rest.Fields("QtDistrato").Value > 0 Then

                resultadoExecucao.AddMensagem(String.Format("Esse {0} não pode ser excluído!", tipoMensagem))

                If MetodosGerais.Dbl(rest.Fields("TipoAditivo_vdd").Value) = 0D Then
                    resultadoExecucao.AddMensagem(String.Format("Para excluir o registro, é necessário excluir os aditivos " +
                                                                "lançados para a venda {0}.", numeroVenda))
                Else
                    resultadoExecucao.AddMensagem("Para excluir o aditivo atual, é necessário que todos os aditivos " +
                                                  "posteriores sejam excluídos")
                End If

                Return resultadoExecucao
            End If

            ' A positive EmpresaProc_vdd means a payment process is linked. Its keys are listed in
            ' the message and Sucesso stays False. There is no early return, so the status checks
            ' below still run and can add messages.
            If MetodosGerais.Dbl(rest.Fields("EmpresaProc_vdd").Value) > 0 Then

                resultadoExecucao.AddMensagem("Existe processo de pagamento gerado para o " & tipoMensagem & "." & vbCrLf &
                    tipoMensagem & ": " & vbCrLf &
                    "Empresa: " & empresa & vbCrLf &
                    "Obra: " & obra & vbCrLf &
                    "Venda: " & numeroVenda & vbCrLf & vbCrLf &
                    "Processo de pagamento: " & vbCrLf &
                    "Empresa: " & rest.Fields("EmpresaProc_vdd").Value & vbCrLf &
                    "Obra: " & rest.Fields("ObraProc_vdd").Value & vbCrLf &
                    "Processo: " & rest.Fields("NumProc_vdd").Value & vbCrLf &
                    vbCrLf &
                    "Não será possível excluir " & tipoMensagem & ".")
            Else
                ' On success the message added is only the type word, "DISTRATO" or "ADITIVO".
                resultadoExecucao.Sucesso = True
                resultadoExecucao.AddMensagem(tipoMensagem)

                ' Continua is set only when the history entry has maintenance type 3, the same
                ' type the simulation lookup uses.
                If MetodosGerais.Dbl(rest.Fields("TipoMnt_vhist").Value) = 3 Then
                    resultadoExecucao.Continua = True
                End If

            End If

            ' The flag is True when StatusAprov_vdd equals 1. The message at the branch below
            ' calls that state approved.
            distratoNaoAprovado = MetodosGerais.Dbl(rest.Fields("StatusAprov_vdd").Value) = 1
            ' Reads the sale's status from whichever of Vendas or VendasRecebidas holds it. The
            ' column is named Status_ven even when the row comes from VendasRecebidas, because
            ' UNION takes its names from the first SELECT.
            sql = "SELECT Status_ven FROM Vendas WHERE Empresa_ven = " & empresa & " AND Obra_Ven = '" & Replace(obra, "'", "''") & "' AND Num_Ven = " & numeroVenda & vbCrLf &
                  "UNION" & vbCrLf &
                  "SELECT Status_vrec FROM VendasRecebidas WHERE Empresa_vrec = " & empresa & " AND Obra_VRec = '" & Replace(obra, "'", "''") & "' AND Num_Vrec = " & numeroVenda
            ' The VendaDistrato object is reused only to run this query. The earlier recordset is
            ' replaced.
            rest = vendaDistratoObj.ExecuteSql(sql)

            ' The sale exists in neither table: validation fails with a message, even if the
            ' checks above had succeeded.
            If rest.EOF Then
                resultadoExecucao.AddMensagem(String.Format("A venda {0} não existe na empresa {1}.", numeroVenda, empresa))
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If

            ' Only the first row returned is read. A status of 1 sets vendaAprovada, and the
            ' message at the second branch refers to that case as a cancelled sale.
            vendaAprovada = rest.Fields("Status_ven").Value = 1
            ' These checks run after the process check, so they can turn an earlier Sucesso True
            ' into False and add a second message. Example: an original contract with no process
            ' on a sale with status 1 ends with Sucesso False and the messages "DISTRATO" plus the
            ' cancelled-sale text.
            If distratoNaoAprovado = True Then
                resultadoExecucao.AddMensagem(String.Format("Não é permitido excluir {0} aprovado.", tipoMensagem))
                resultadoExecucao.Sucesso = False
            ElseIf existeDistratoAditivo And vendaAprovada Then
                resultadoExecucao.AddMensagem("Não é permitido excluir distrato desaprovado de venda cancelada. " +
                                              "Ao reativar a venda, o distrato será excluído automaticamente.")
                resultadoExecucao.Sucesso = False
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes attachments first, then each dependent table, and the VendaDistrato row last. The
    ''' five dependent deletions run before their parent row. Any failure is rethrown and the steps
    ''' after it do not run.
    ''' </summary>
    Public Sub ExcluirDistratoDeVenda(empresa As Short, obra As String, numeroVenda As Integer, numeroHistorico As Integer,
                                      numeroDistrato As Integer)
        Dim anexoDistratoObj As New GerAnexo

        Try
            ' The attachment key joins obra, sale, history and distrato with hyphens. For obra A1,
            ' sale 10, history 2 and distrato 1 it reads VENDADISTRATO2 A1-10-2-1. The boolean
            ' argument passed is True.
            anexoDistratoObj.ExcluirAnexos($"VENDADISTRATO2 {obra}-{numeroVenda}-{numeroHistorico}-{numeroDistrato}", empresa, True, Nothing)

            ExcluirVendaDistratoCustaSeg(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            ExcluirVendaDistratoItens(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            ExcluirVendaDistratoParc(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            ExcluirVendaDistratoDesconto(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            ExcluirVendaDistratoParcPgto(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
            ' The VendaDistrato row itself is removed only after all of its dependent rows.
            ExcluirVendaDistrato(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds as text the same sequence of deletions that ExcluirDistratoDeVenda performs, in the
    ''' same order, so a change to one should be mirrored in the other.
    ''' </summary>
    Public Function ExcluirDistratoDeVendaSQL(empresa As Short, obra As String, numeroVenda As Integer,
                                              numeroHistorico As Integer, numeroDistrato As Integer) As String
        Dim sql As String = String.Empty
        Dim anexoDistratoObj As New GerAnexo

        Try
            ' The attachment SQL ends with ";", and each later piece starts with ";", so every
            ' statement is separated exactly once. The final statement is followed by a trailing
            ' space.
            sql = $"{anexoDistratoObj.ExcluirAnexosRetornaSQL($"VENDADISTRATO2 {obra}-{numeroVenda}-{numeroHistorico}-{numeroDistrato}", empresa)};" &
            $"{ExcluirVendaDistratoCustaSegSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)}" &
            $";{ExcluirVendaDistratoItensSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)}" &
            $";{ExcluirVendaDistratoParcSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)}" &
            $";{ExcluirVendaDistratoDescontoSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)}" &
            $";{ExcluirVendaDistratoParcPgtoSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)}" &
            $";{ExcluirVendaDistratoSQL(empresa, obra, numeroVenda, numeroHistorico, numeroDistrato)} "

        Catch ex As Exception
            Throw
        End Try

        ' Returns the full script. Nothing is executed here.
        Return sql
    End Function

#End Region

End Class
