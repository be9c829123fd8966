' Releases pending direct-payment commissions for a list of company/work (optionally
' company/work/sale) keys and builds a tab-separated report of what was released. LiberarComissao
' reads the margin setting once, queries ControleComissao for each key to find distinct sales with
' pending commissions, passes each sale to LiberarComissaoPorVenda, and groups the returned
' ComissoesLiberadas into one report row per key through MontarMensagemDetalheLog.
' BuscarValoresRecebidos and BuscarTotalDaVenda sum amounts for a sale and recursively add the
' amounts of the new sale recorded for it in VendaHist. BuscarComissoesParcelaVinc and
' BuscarComissoesStatusEscritura load status-0 commissions of one sale into a ControleComissao
' object, matched either through reconciled receipts or through the sale's deed status. The
' private LiberarComissaoPelaChave overload takes the key fields from a ControleComissao object
' and passes them to the key-based overload.
Imports System.Collections.Generic
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerComissao
    Implements IDisposable

#Region "Partial class de liberação de comissões."

    ''' <summary>
    ''' EmpObraOuEmpObraVenda is a comma-separated list of entries in the form "empresa|obra" or
    ''' "empresa|obra|venda", for example "3|A1,3|B2|150". The function returns True only when at
    ''' least one commission was released. msgRetorno is filled on success and also on failure,
    ''' before the exception is rethrown.
    ''' </summary>
    Public Function LiberarComissao(usrLogin As String,
                                    TipoConsulta As ComissaoTipoParamConsulta,
                                    EmpObraOuEmpObraVenda As String,
                                    Optional ByRef msgRetorno As String = "",
                                    Optional ByVal GravaComentario As Boolean = False,
                                    Optional ByVal ComentarioAdicional As String = "") As Boolean

        ' Left at its default False unless some entry produced report text, so a run that releases
        ' nothing returns False.
        Dim RetBool As Boolean
        Dim sSql As New StringBuilder
        Dim i As Long, Vetor() As String, vetor2() As String
        Dim rsComissao As ADODB.Recordset = New ADODB.Recordset
        Dim codEmpresa As Short = 0
        Dim codObra As String = String.Empty
        Dim codVenda As Integer = 0
        Dim strCodVenda As String = String.Empty
        ' Read once before the loop and passed unchanged to every LiberarComissaoPorVenda call.
        Dim valorMargemLiberacaoComissao As Double
        ' Holds only the releases for the current entry. It is cleared after each entry, so every
        ' report row counts only its own company/work.
        Dim ListaDeComissoesLiberadas As New List(Of ComissoesLiberadas)
        ' Accumulates the releases of all entries for the grand totals in msgRetorno. It is
        ' cleared in Finally after those totals have been formatted.
        Dim ListaDeTotalComissoesLibPorObraEmpresa As New List(Of ComissoesLiberadas)
        Dim msgDetalheLog As String = String.Empty
        Try
            ' An empty string still yields one empty entry. Converting its empty first part to
            ' Short then throws, and the exception is handled by the Catch block.
            Vetor = EmpObraOuEmpObraVenda.Split(",")

            Using objGerConfigUAU As New GerConfiguracoesUAU
                ' The configuration value defaults to "0" when no setting is found, and it is
                ' converted to Double with Dbl.
                valorMargemLiberacaoComissao = Dbl(objGerConfigUAU.ConsultarConfigGerais("ConfGeral", "wMargemLiberacaoComissao", "0"))
            End Using

            For i = 0 To UBound(Vetor)
                ' The first part is implicitly converted to Short and the second is kept as the
                ' work code. An entry without a "|" makes vetor2(1) throw.
                vetor2 = Vetor(i).Split("|")
                codEmpresa = vetor2(0)
                codObra = vetor2(1)
                ' Reset on every entry so that a sale number from an earlier three-part entry is
                ' not reused as the filter for a later two-part entry.
                strCodVenda = String.Empty

                ' Only three-part entries carry a sale. The given number is replaced by the
                ' original sale number found in the history, and that original number is what
                ' filters NumVend_ctrc below.
                If UBound(vetor2) = 2 Then
                    Dim objVenda As New GerVenda
                    codVenda = vetor2(2)
                    strCodVenda = objVenda.ConsultaNumeroVendaOriginalPeloHistorico(codEmpresa,
                                                                                    codObra,
                                                                                    codVenda).ToString
                End If

                ' A fresh builder per entry, so every entry runs its own independent query.
                sSql = New StringBuilder()
                With sSql
                    .AppendLine(" SELECT DISTINCT Empresa_ctrc, Obra_ctrc, NumVend_ctrc")
                    .AppendLine(" FROM ControleComissao WITH(NOLOCK)")
                    ' The LEFT JOIN over the union of Vendas and VendasRecebidas only supplies the
                    ' sale date. Commissions whose sale exists in neither table are still returned
                    ' and are handled by the COALESCE filter below.
                    .AppendLine(" LEFT JOIN (SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Data_Ven FROM Vendas")
                    .AppendLine(" 	         UNION ALL")
                    .AppendLine("            SELECT VendasRecebidas.Empresa_vrec, VendasRecebidas.Obra_VRec, VendasRecebidas.Num_VRec, VendasRecebidas.Data_VRec FROM VendasRecebidas")
                    .AppendLine("           ) AS VendasComissao")
                    .AppendLine("    ON  ControleComissao.Empresa_ctrc = VendasComissao.Empresa_ven")
                    .AppendLine("    AND ControleComissao.Obra_ctrc    = VendasComissao.Obra_Ven")
                    .AppendLine("    AND ControleComissao.NumVend_ctrc = VendasComissao.Num_Ven")
                    .AppendLine(" WHERE EXISTS(")
                    ' The single entry is passed as one "empresa|obra" item to fn_listempobr, with
                    ' single quotes in the work code doubled. For empresa 3 and obra "A1" the text
                    ' becomes fn_listempobr ('3|A1', ',').
                    .AppendFormat("            SELECT * FROM fn_listempobr ('{0}|{1}', ',')" & vbNewLine,
                                  codEmpresa,
                                  Replace(codObra, "'", "''"))
                    .AppendLine("              WHERE   Empresa = ControleComissao.Empresa_ctrc")
                    .AppendLine("              AND Obra    = ControleComissao.Obra_ctrc")
                    .AppendLine("             )")
                    ' The sale filter applies only when the query type asks for it and the history
                    ' lookup produced a number. Otherwise every qualifying sale of the
                    ' company/work is returned. The number is inserted unquoted as a numeric
                    ' literal.
                    If TipoConsulta = ComissaoTipoParamConsulta.PorEmpresaObraEVenda And Not String.IsNullOrEmpty(strCodVenda) Then
                        .AppendFormat("    AND (ControleComissao.NumVend_ctrc = {0})" & vbNewLine, strCodVenda)
                    End If
                    ' Restricts the result to direct-payment commissions with status 0. Together
                    ' with at least one of the three permuta/escritura conditions that follow,
                    ' these are the rows treated as pending for release.
                    .AppendLine("    AND (ControleComissao.PgtoDireto_ctrc   = 1)")
                    .AppendLine("    AND (ControleComissao.Status_ctrc       = 0) ")
                    ' Condição da Permuta Objeto:
                    .AppendLine("    AND (ControleComissao.PorcentVenda_ctrc > 0 ")
                    ' Condição da Permuta Dinheiro e Serviço:
                    .AppendLine("       Or ControleComissao.TipoPar_ctc Is Not NULL ")
                    ' Condição do Recebimento por Escritura:
                    .AppendLine("       Or ControleComissao.StatusEscritura_ctc IS NOT NULL)")

                    ' When the sale has no date, COALESCE substitutes the current date, so the
                    ' comparison is today <= today and the row is kept. Otherwise only sales dated
                    ' up to now pass. The next fragment starts with a space, so the missing line
                    ' break does not merge tokens.
                    .AppendFormat("  AND (COALESCE(VendasComissao.Data_Ven, {0}) <= {0})", FormatarDataBD(Now(), False))


                    .AppendLine(" ORDER BY Empresa_ctrc, Obra_ctrc")
                End With

                ' The repository object is disposed right after the load, while the returned
                ' recordset is still iterated below.
                Using objControleComissao As New ControleComissao
                    rsComissao = objControleComissao.LoadSqlRecordset(sSql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText)
                End Using

                ' Each distinct company/work/sale row is released separately. The list returned
                ' for each sale is appended, so one entry can collect releases from many sales.
                While rsComissao.EOF = False
                    ListaDeComissoesLiberadas.AddRange(LiberarComissaoPorVenda(rsComissao.Fields("Empresa_ctrc").Value, rsComissao.Fields("Obra_ctrc").Value, rsComissao.Fields("NumVend_ctrc").Value, usrLogin, valorMargemLiberacaoComissao, GravaComentario, ComentarioAdicional))

                    rsComissao.MoveNext()
                End While

                ' Produces one report row per entry only when something was released.
                ' MontarMensagemDetalheLog labels that row with the company and work of the first
                ' item in the list.
                If ListaDeComissoesLiberadas.Count > 0 Then
                    msgDetalheLog &= MontarMensagemDetalheLog(ListaDeComissoesLiberadas)
                    ListaDeTotalComissoesLibPorObraEmpresa.AddRange(ListaDeComissoesLiberadas)
                    ListaDeComissoesLiberadas.Clear()
                End If

            Next

            ' An empty report means no entry released anything, so the fixed message is returned
            ' together with the default False.
            If String.IsNullOrEmpty(msgDetalheLog) Then
                msgDetalheLog = "Não existem comissões a serem liberadas!"
            Else
                RetBool = True
                ' Each detail row already begins with vbNewLine, so appending the rows after this
                ' header yields a header line followed by one line per entry.
                msgDetalheLog = "Empresa" & vbTab &
                    "Obra" & vbTab &
                    "Quantidade de comissões liberadas" & vbTab &
                    "Valor total liberado" & vbTab &
                    "Quantidade de comissões liberadas pela margem" & vbTab &
                    "Valor total liberado pela margem" &
                    msgDetalheLog
            End If


            'Mudança do formato de data na solicitação feita no Sprint023 - Release 8.7
            msgRetorno = String.Format(
                                       "{0}" & vbNewLine & vbNewLine &
                                       "Quantidade total de comissões liberadas : {1}" & vbNewLine &
                                       "Valor total comissões liberadas : {2}" & vbNewLine &
                                       "Usuário: {3}" & vbNewLine &
                                       "Data liberação : {4}",
                                       msgDetalheLog,
                                       ListaDeTotalComissoesLibPorObraEmpresa.Count,
                                       FormatNumber(ListaDeTotalComissoesLibPorObraEmpresa.Sum(Function(comissoes) comissoes.Valor), 2),
                                       usrLogin,
                                       Format(Now(), "dd/MM/yyyy").ToString
                                      )

            LiberarComissao = RetBool
        Catch ex As Exception
            ' msgRetorno is ByRef, so the caller receives the full exception text even though the
            ' exception is rethrown afterwards.
            msgRetorno = ex.ToString
            Throw
        Finally
            ' Only the local references are dropped here. The recordset is not explicitly closed.
            If rsComissao IsNot Nothing Then rsComissao = Nothing
            If sSql IsNot Nothing Then sSql = Nothing
            ListaDeTotalComissoesLibPorObraEmpresa.Clear()
        End Try
    End Function

    ''' <summary>
    ''' Builds one tab-separated report line for a single entry. The line starts with a newline, and
    ''' the company and work are taken from the first item. For example, releases of 100, 50.5 and
    ''' 20, where only the 20 was released by margin, give counts 3 and 1 and totals 170.50 and
    ''' 20.00, formatted to two decimals in the current culture.
    ''' </summary>
    Private Function MontarMensagemDetalheLog(listaDeComissoesLiberadas As List(Of ComissoesLiberadas)) As String

        Dim Retorno As String

        ' Returns empty for an empty list, which also avoids reading Item(0) on that list.
        If listaDeComissoesLiberadas.Count = 0 Then Return String.Empty


        Dim QtdeDeComissoesLiberadas As Integer = listaDeComissoesLiberadas.Count
        Dim TotalComissoesLiberadas As Double = listaDeComissoesLiberadas.Sum(Function(comissao) comissao.Valor)
        ' Items with PelaMargem set form the subset behind the two margin columns. Both of those
        ' columns are also included in the overall count and total.
        Dim QtdeDeComissoesLiberadasPelaMargem As Integer = listaDeComissoesLiberadas.Where(Function(comissoes) comissoes.PelaMargem).Count
        Dim TotalComissoesLiberadasPelaMargem As Double = listaDeComissoesLiberadas.Where(Function(comissoes) comissoes.PelaMargem).Sum(Function(comissao) comissao.Valor)

        Retorno = String.Format(
                          vbNewLine & "{0}" & vbTab &
                          "{1}" & vbTab &
                          "{2}" & vbTab &
                          "{3}" & vbTab &
                          "{4}" & vbTab &
                          "{5}",
                          listaDeComissoesLiberadas.Item(0).Empresa,
                          listaDeComissoesLiberadas.Item(0).Obra,
                          QtdeDeComissoesLiberadas,
                          FormatNumber(TotalComissoesLiberadas, 2),
                          QtdeDeComissoesLiberadasPelaMargem,
                          FormatNumber(TotalComissoesLiberadasPelaMargem, 2)
                         )

        Return Retorno

    End Function

    ''' <summary>
    ''' Sums TotalRecebido (principal, correction and compound-interest percentages of each payment
    ''' split) for one sale. Only splits whose receipt has status 1 and whose deposit is reconciled
    ''' are counted, and split types '0', '1', 'R' and 'A' are excluded. The recursive step then
    ''' adds the same sum for the new sale recorded in VendaHist.
    ''' </summary>
    Public Function BuscarValoresRecebidos(empresa As Integer,
                                           obra As String,
                                           venda As Long) As Double
        Dim sSql As New StringBuilder
        Dim cursor As New ADODB.Recordset
        Dim repControleComissao As New ControleComissao
        Dim RetDbl As Double
        Try

            With sSql
                .Append("SELECT Empresa_Rpd, Obra_Rpd, NumVend_Rpd ")
                .Append("     , SUM(RecebePgtoDiv.PercentPrinc_Rpd + RecebePgtoDiv.PercentCorr_Rpd + RecebePgtoDiv.PercentJurComp_Rpd) AS TotalRecebido ")
                .Append(" FROM   RecebePgtoDiv ")
                .Append(" INNER JOIN   RecebePgto ")
                .Append("    ON  RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg ")
                .Append("    AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg ")
                .Append("    AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg ")
                .Append("    AND RecebePgtoDiv.Tipo_Rpd NOT IN ('0', '1', 'R', 'A') ")
                .Append("    AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg ")
                .Append(" INNER JOIN   Depositos ")
                .Append("    ON  RecebePgto.Empresa_rpg = Depositos.Empresa_dep ")
                .Append("    AND RecebePgto.NumDep_Rpg = Depositos.Numero_Dep ")
                .Append("    AND RecebePgto.BancoDep_Rpg = Depositos.Banco_Dep ")
                .Append("    AND RecebePgto.ContaDep_Rpg = Depositos.Conta_Dep ")
                .Append(" WHERE  Empresa_Rpd =  " & empresa)
                .Append("    AND Obra_Rpd    = '" & Replace(obra, "'", "''") & "'")
                .Append("    AND NumVend_Rpd =  " & venda)
                .Append("    AND Depositos.Conciliado_Dep = 1 ")
                .Append("    AND RecebePgto.Status_rpg    = 1 ")
                .Append(" GROUP BY Empresa_Rpd, Obra_Rpd, NumVend_Rpd")
            End With

            cursor = repControleComissao.LoadSqlRecordset(sSql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText)

            If cursor.EOF And RetDbl > 0 Then Exit Function

            ' With GROUP BY on the three key columns there is at most one row. No row means
            ' nothing qualifying was received for this sale, and RetDbl stays 0.
            If Not cursor.EOF Then
                RetDbl += cursor.Fields("TotalRecebido").Value
            End If

            With sSql
                .Clear()
                .Append("SELECT Empresa_vhist, Obra_vhist, NumNovaVend_vhist ")
                .Append(" FROM   VendaHist ")
                .Append(" WHERE  Empresa_vhist =  " & empresa)
                .Append("    AND Obra_vhist    = '" & Replace(obra, "'", "''") & "'")
                .Append("    AND NumVend_vhist =  " & venda)
                ' Only history rows with maintenance type 2 or 8 that carry a new sale number lead
                ' to a further sale.
                .Append("    AND TipoMnt_vhist IN (2, 8) ")
                .Append("    AND NumNovaVend_vhist IS NOT NULL ")
            End With

            cursor = repControleComissao.LoadSqlRecordset(sSql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText)

            If Not cursor.EOF Then
                ' Only the first matching history row is followed. For example, if sale 10
                ' received 40 and was moved to sale 12, which received 60 and has no further
                ' history, the result is 40 + 60 = 100.
                RetDbl += BuscarValoresRecebidos(cursor.Fields("Empresa_vhist").Value, cursor.Fields("Obra_vhist").Value, cursor.Fields("NumNovaVend_vhist").Value)
            End If

            BuscarValoresRecebidos = RetDbl

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the status-0 commissions of one sale whose installment (parcel, generated parcel and
    ''' type) has a received installment row. That row must also be linked through RecebePgtoDiv and
    ''' RecebePgto to a reconciled deposit. The returned ControleComissao holds the rows loaded by
    ''' LoadFromSqlRepository.
    ''' </summary>
    Public Function BuscarComissoesParcelaVinc(Empresa_ctrc As Short,
                                      Obra_ctrc As String,
                                      NumVend_ctrc As Integer) As ControleComissao
        Dim sSql As New StringBuilder
        Dim controladora As New ControleComissao
        Try
            With sSql
                .AppendLine("DECLARE @codigoEmpresa AS SMALLINT")
                ' The work code is placed into a VARCHAR(5) variable, so a longer code would be
                ' cut to five characters before the comparison.
                .AppendLine("DECLARE @codigoObra AS VARCHAR(5)")
                .AppendLine("DECLARE @numeroVenda AS INT")
                .AppendLine("DECLARE @status AS TINYINT")
                .AppendLine("DECLARE @conciliado AS TINYINT")
                ' The values are written into the script as literals, with quotes doubled only in
                ' the work code. The T-SQL variables just keep the WHERE clause readable.
                .AppendLine(String.Format("SET @codigoEmpresa = {0}", Empresa_ctrc))
                .AppendLine(String.Format("SET @codigoObra = '{0}'", Replace(Obra_ctrc, "'", "''")))
                .AppendLine(String.Format("SET @numeroVenda = {0}", NumVend_ctrc))
                .AppendLine("SET @status = 0")
                .AppendLine("SET @conciliado = 1")
                ' DISTINCT is needed because one commission installment can join to several
                ' payment splits or receipts, which would otherwise repeat the commission row.
                .AppendLine("SELECT DISTINCT Empresa_ctrc, Obra_ctrc, NumVend_ctrc, CodPes_ctrc, NumComissao_ctrc, ValComissao_ctrc, ValAcrescimo_ctrc, ValDesconto_ctrc ")
                .AppendLine("FROM   ControleComissao WITH(NOLOCK) ")
                .AppendLine("INNER JOIN Recebidas WITH(NOLOCK) ")
                .AppendLine("   ON  ControleComissao.Empresa_ctrc = Recebidas.Empresa_Rec")
                .AppendLine("   AND ControleComissao.Obra_ctrc = Recebidas.Obra_Rec ")
                .AppendLine("   AND ControleComissao.NumVend_ctrc = Recebidas.NumVend_Rec ")
                .AppendLine("   AND ControleComissao.NumParc_ctrc = Recebidas.NumParc_Rec ")
                .AppendLine("   AND ControleComissao.NumParcGer_ctc = Recebidas.NumParcGer_Rec ")
                .AppendLine("   AND ControleComissao.TipoPar_ctc = Recebidas.Tipo_Rec ")
                .AppendLine("INNER JOIN RecebePgtoDiv  WITH(NOLOCK) ")
                .AppendLine("   ON  RecebePgtoDiv.Empresa_Rpd = Recebidas.Empresa_Rec ")
                .AppendLine("   AND RecebePgtoDiv.NumVend_Rpd = Recebidas.NumVend_Rec ")
                .AppendLine("   AND RecebePgtoDiv.Obra_Rpd = Recebidas.Obra_Rec ")
                .AppendLine("   AND RecebePgtoDiv.NumParc_Rpd = Recebidas.NumParc_Rec ")
                .AppendLine("   AND RecebePgtoDiv.ParcType_Rpd = Recebidas.ParcType_Rec ")
                .AppendLine("   AND RecebePgtoDiv.Tipo_Rpd = Recebidas.Tipo_Rec ")
                .AppendLine("   AND RecebePgtoDiv.NumParcGer_Rpd = Recebidas.NumParcGer_Rec")
                .AppendLine("INNER JOIN RecebePgto    WITH(NOLOCK) ")
                .AppendLine("   ON  RecebePgto.Empresa_rpg = RecebePgtoDiv.Empresa_Rpd ")
                .AppendLine("   AND RecebePgto.NumReceb_Rpg = RecebePgtoDiv.NumReceb_Rpd ")
                .AppendLine("   AND RecebePgto.Tipo_Rpg = RecebePgtoDiv.TipoRpg_Rpd ")
                .AppendLine("   AND RecebePgto.NumCont_Rpg = RecebePgtoDiv.NumCont_Rpd ")
                .AppendLine("INNER JOIN Depositos WITH(NOLOCK) ")
                .AppendLine("   ON  Depositos.Empresa_dep = RecebePgto.Empresa_rpg ")
                .AppendLine("   AND Depositos.Banco_Dep = RecebePgto.BancoDep_Rpg ")
                .AppendLine("   AND Depositos.Conta_Dep = RecebePgto.ContaDep_Rpg ")
                .AppendLine("   AND Depositos.Numero_Dep = RecebePgto.NumDep_Rpg ")
                .AppendLine("WHERE  Empresa_ctrc = @codigoEmpresa")
                .AppendLine("   AND Obra_ctrc = @codigoObra ")
                .AppendLine("   AND NumVend_ctrc = @numeroVenda ")
                .AppendLine("   AND Status_ctrc = @status ")
                .AppendLine("   AND Conciliado_Dep = @conciliado ")
            End With
            controladora.LoadFromSqlRepository(sSql.ToString, Nothing)
            Return controladora
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the status-0 commissions of one sale whose StatusEscritura_ctc appears as a
    ''' dash-delimited token in the sale's StatusEscritura. For example, a sale status "-2-5-"
    ''' matches a commission value of 5 through LIKE '%-5-%', while "-25-" does not.
    ''' </summary>
    Public Function BuscarComissoesStatusEscritura(Empresa_ctrc As Short,
                                      Obra_ctrc As String,
                                      NumVend_ctrc As Integer) As ControleComissao
        Dim sSql As New StringBuilder
        Dim controladora As New ControleComissao
        Try
            With sSql
                .AppendLine("DECLARE @codigoEmpresa AS SMALLINT")
                .AppendLine("DECLARE @codigoObra AS VARCHAR(5)")
                .AppendLine("DECLARE @numeroVenda AS INT")
                .AppendLine("DECLARE @status AS TINYINT")
                .AppendLine(String.Format("SET @codigoEmpresa = {0}", Empresa_ctrc))
                .AppendLine(String.Format("SET @codigoObra = '{0}'", Replace(Obra_ctrc, "'", "''")))
                .AppendLine(String.Format("SET @numeroVenda = {0}", NumVend_ctrc))
                .AppendLine("SET @status = 0")
                .AppendLine("SELECT Empresa_ctrc, Obra_ctrc, NumVend_ctrc, CodPes_ctrc, NumComissao_ctrc, ValComissao_ctrc, ValAcrescimo_ctrc, ValDesconto_ctrc ")
                .AppendLine("FROM ControleComissao WITH(NOLOCK) ")
                .AppendLine("INNER JOIN ( ")
                .AppendLine("   SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.StatusEscritura_Ven ")
                .AppendLine("   FROM   Vendas WITH(NOLOCK) ")
                ' UNION without ALL removes duplicate rows when the same sale key and status
                ' appear in both Vendas and VendasRecebidas.
                .AppendLine(vbTab & "UNION ")
                .AppendLine(vbTab & "SELECT Empresa_vrec, Obra_VRec, Num_VRec, StatusEscritura_VRec ")
                .AppendLine(vbTab & "FROM   VendasRecebidas WITH(NOLOCK) ")
                .AppendLine(") As VendasCliente ")
                ' A commission with NULL StatusEscritura_ctc gives a NULL pattern under SQL
                ' Server's default null concatenation, so it never matches and is left out.
                .AppendLine("   ON  VendasCliente.StatusEscritura_Ven LIKE '%-' + CAST(StatusEscritura_ctc AS VARCHAR) + '-%' ")
                .AppendLine("   AND VendasCliente.Empresa_ven = ControleComissao.Empresa_ctrc ")
                .AppendLine("   AND VendasCliente.Obra_Ven = ControleComissao.Obra_ctrc ")
                .AppendLine("   AND VendasCliente.Num_Ven = ControleComissao.NumVend_ctrc ")
                .AppendLine("WHERE  Empresa_ctrc = @codigoEmpresa")
                .AppendLine("   AND Obra_ctrc = @codigoObra ")
                .AppendLine("   AND NumVend_ctrc = @numeroVenda ")
                .AppendLine("   AND Status_ctrc = @status ")
            End With
            controladora.LoadFromSqlRepository(sSql.ToString, Nothing)
            Return controladora
        Catch ex As Exception
            Throw
        End Try
    End Function



    ''' <summary>
    ''' Busca o valor Total da venda para calculo da porcentagem da margem de luc
    ''' </summary>
    ''' <remarks>Neste metodo existe uma recursividade no caso da venda ser da rescisão</remarks>
    Public Function BuscarTotalDaVenda(empresa As Integer,
                                       obra As String,
                                       venda As Long) As Double
        ' Unlike the date-filtered query in LiberarComissao, this total covers every installment
        ' regardless of receipt status, except types '0', '1', 'R' and 'A'.
        Dim sSql As New StringBuilder
        Dim cursor As New ADODB.Recordset
        Dim repControleComissao As New ControleComissao
        Dim RetDbl As Double
        Try
            sSql.Append(" SELECT Empresa_prc, Obra_Prc, NumVend_prc ")
            sSql.Append("     , SUM(Valor_Prc)  AS TotalDaVenda ")
            ' UNION ALL keeps open and received installments with identical values as separate
            ' rows, so both are included in SUM(Valor_Prc).
            sSql.Append(" FROM   ( ")
            sSql.Append("        SELECT Empresa_prc, Obra_Prc, NumVend_prc, Tipo_Prc, NumParc_Prc, NumParcGer_Prc, Valor_Prc ")
            sSql.Append("        FROM   ContasReceber ")
            sSql.Append("        WHERE  Empresa_prc = " & empresa)
            sSql.Append("           AND Obra_Prc    ='" & Replace(obra, "'", "''") & "'")
            sSql.Append("           AND NumVend_prc = " & venda)
            sSql.Append("           AND ContasReceber.Tipo_Prc NOT IN ('0', '1', 'R', 'A') ")
            sSql.Append("        UNION ALL ")
            ' A received installment counts as its received value plus its ValorConf_Rec, while an
            ' open installment in ContasReceber counts as Valor_Prc.
            sSql.Append("        SELECT Empresa_rec, Obra_Rec, NumVend_Rec, Tipo_Rec, NumParc_Rec, NumParcGer_Rec, (Recebidas.Valor_Rec + Recebidas.ValorConf_Rec) AS Valor_Rec ")
            sSql.Append("        FROM   Recebidas ")
            sSql.Append("        WHERE  Empresa_rec = " & empresa)
            sSql.Append("           AND Obra_Rec    ='" & Replace(obra, "'", "''") & "'")
            sSql.Append("           AND NumVend_Rec = " & venda)
            sSql.Append("           AND Recebidas.Tipo_Rec NOT IN ('0', '1', 'R', 'A') ")
            sSql.Append(" ) Parcelas ")
            sSql.Append(" GROUP BY Empresa_prc, Obra_Prc, NumVend_prc")

            cursor = repControleComissao.LoadSqlRecordset(sSql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText)

            If cursor.EOF And RetDbl > 0 Then Exit Function

            If Not cursor.EOF Then
                RetDbl += cursor.Fields("TotalDaVenda").Value
            End If

            ' The history lookup is the same as in BuscarValoresRecebidos. The total of the new
            ' sale is added to this sale's total, and only the first matching history row is
            ' followed.
            sSql.Clear()
            sSql.Append(" SELECT Empresa_vhist, Obra_vhist, NumNovaVend_vhist ")
            sSql.Append(" FROM   VendaHist ")
            sSql.Append(" WHERE  Empresa_vhist =  " & empresa)
            sSql.Append("    AND Obra_vhist    = '" & Replace(obra, "'", "''") & "'")
            sSql.Append("    AND NumVend_vhist =  " & venda)
            sSql.Append("    AND TipoMnt_vhist IN (2, 8) ")
            sSql.Append("    AND NumNovaVend_vhist IS NOT NULL ")

            cursor = repControleComissao.LoadSqlRecordset(sSql.ToString, Nothing, ADODB.CommandTypeEnum.adCmdText)

            If Not cursor.EOF Then
                RetDbl += BuscarTotalDaVenda(cursor.Fields("Empresa_vhist").Value, cursor.Fields("Obra_vhist").Value, cursor.Fields("NumNovaVend_vhist").Value)
            End If

            BuscarTotalDaVenda = RetDbl

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Uses the company, work, sale, person and commission-number fields of the record currently
    ''' loaded in controladora. It returns whatever the key-based overload returns for that
    ''' commission.
    ''' </summary>
    Private Function LiberarComissaoPelaChave(controladora As ControleComissao,
                                              usuarioLiberacao As String,
                                              gravarComentario As Boolean,
                                              comentarioAdicional As String) As Boolean
        With controladora
            LiberarComissaoPelaChave = LiberarComissaoPelaChave(.Empresa_ctrc,
                .Obra_ctrc, .NumVend_ctrc, .CodPes_ctrc, .NumComissao_ctrc,
                usuarioLiberacao, gravarComentario, comentarioAdicional)
        End With
    End Function

#End Region
End Class
