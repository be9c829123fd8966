' Answers read-only questions about a sale and its billing setup by querying the database through
' repository objects. It checks whether a bank file location is configured for a company and
' billing standard, and whether a VendaDistrato row exists for a sale. It also returns the sale's
' boleto receivables and its latest history entry or history number, and says whether the boleto
' fee is charged. Some methods build queries through the repository's query builder with typed
' where parameters; others concatenate SQL text and double single quotes in the obra value before
' embedding it. Each method creates its own repository instance, so no state is shared between
' calls.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerVenda

#Region "Setup Cobrança"


    ''' <summary>
    ''' Returns true when a location row matches the location code, company and billing standard
    ''' together, since all three filters are joined with AND. Only the existence of a row is read;
    ''' the selected columns are not returned to the caller.
    ''' </summary>
    Public Function ExisteLocalArqBancarioCobranca(ByVal codigoLocal As Short, ByVal empresa As Short, ByVal numPadraoCobranca As Integer) As Boolean
        Try

            Dim localArqBanco As New Repositorio.ParamCobrancaLocalArquivo
            localArqBanco.Query.AddResultColumn("Empresa_pcla")
            localArqBanco.Query.AddResultColumn("NumPadraoCobranca_pcla")
            localArqBanco.Query.AddResultColumn("NumLocArqBancario_pcla")

            localArqBanco.Query.AddResultColumn("Descr_pcb")
            localArqBanco.Query.AddResultColumn("NumeroBanco_pcb")
            localArqBanco.Query.AddResultColumn("ContaBanco_pcb")

            localArqBanco.Query.AddResultColumn("TipoCobranca_cbc")
            localArqBanco.Query.AddResultColumn("Descr_cbc")
            localArqBanco.Query.AddResultColumn("Carteira_cbc")

            localArqBanco.Query.AddResultColumn("DescrPadrao_cbp")

            ' The inner join keeps a location only if it has a ParametroCobranca row with the same
            ' company and standard number, so a location without that parameter row counts as not
            ' existing.
            localArqBanco.Joins.Add("ParametroCobranca", JoinParameter.enumJoinType.Inner)
            localArqBanco.Joins.Item("ParametroCobranca").Empresa_pcla.JoinColumn = "Empresa_pcb"
            localArqBanco.Joins.Item("ParametroCobranca").NumPadraoCobranca_pcla.JoinColumn = "Num_pcb"

            ' Left join, so a missing CobrancaCarteira row (matched on bank, billing type and
            ' carteira taken from ParametroCobranca) does not remove the location from the result.
            localArqBanco.Joins.Add("CobrancaCarteira", JoinParameter.enumJoinType.Left)
            localArqBanco.Joins.Item("CobrancaCarteira").AddJoinCondition(localArqBanco.Joins.Item("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.BancoCbc_pcb, WhereParameter.Operand.Equal).JoinColumn = "Banco_cbc"
            localArqBanco.Joins.Item("CobrancaCarteira").AddJoinCondition(localArqBanco.Joins.Item("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.TipoCobrancaCbc_pcb, WhereParameter.Operand.Equal).JoinColumn = "TipoCobranca_cbc"
            localArqBanco.Joins.Item("CobrancaCarteira").AddJoinCondition(localArqBanco.Joins.Item("ParametroCobranca"), Repositorio.ParametroCobranca.Parameters.CarteiraCbc_pcb, WhereParameter.Operand.Equal).JoinColumn = "Carteira_cbc"

            ' Also a left join, chained on the carteira's bank and billing type, so it never
            ' filters rows out either.
            localArqBanco.Joins.Add("CobrancaPadrao", JoinParameter.enumJoinType.Left)
            localArqBanco.Joins.Item("CobrancaPadrao").AddJoinCondition(localArqBanco.Joins.Item("CobrancaCarteira"), Repositorio.CobrancaCarteira.Parameters.Banco_cbc, WhereParameter.Operand.Equal).JoinColumn = "Banco_cbp"
            localArqBanco.Joins.Item("CobrancaPadrao").AddJoinCondition(localArqBanco.Joins.Item("CobrancaCarteira"), Repositorio.CobrancaCarteira.Parameters.TipoCobranca_cbc, WhereParameter.Operand.Equal).JoinColumn = "TipoCobranca_cbp"

            ' The Short arguments are sent as Int parameters, so their values are compared
            ' unchanged.
            localArqBanco.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumLocArqBancario_pcla", SqlDbType.Int, WhereParameter.Operand.Equal, codigoLocal)
            localArqBanco.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Empresa_pcla", SqlDbType.Int, WhereParameter.Operand.Equal, empresa)
            localArqBanco.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NumPadraoCobranca_pcla", SqlDbType.Int, WhereParameter.Operand.Equal, numPadraoCobranca)
            localArqBanco.Query.Load("AND")

            ' After Load, EOF on the default view means no row matched; any row gives true.
            Return Not localArqBanco.DefaultView.EOF
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Verifica se a venda possui distrato associado a ela
    ''' </summary>
    Public Function VendaPossuiDistrato(empresa As Integer, obra As String, numVenda As Integer) As Boolean

        Dim sqlSelect As New StringBuilder
        Dim distrato As New Talledex.UAU.Repositorio.VendaDistrato
        Dim RstSel As New UAUrecordset


        ' SELECT 1 is enough because only existence matters. The numeric keys go in as text, and
        ' single quotes in obra are doubled, so O'B becomes O''B inside the literal.
        sqlSelect.AppendLine("SELECT 1 FROM VendaDistrato")
        sqlSelect.Append("    WHERE Empresa_vdd = ").AppendLine(empresa)
        sqlSelect.Append("    AND Obra_vdd = '").Append(Replace(obra, "'", "''")).AppendLine("'")
        sqlSelect.Append("    AND NumVend_vdd = ").AppendLine(numVenda)

        Dim sqlCmd = sqlSelect.ToString
        ' True as soon as the recordset has at least one row.
        Return Not distrato.LoadSqlRecordset(sqlCmd).EOF
    End Function


    Public Function ConsultarContasReceberBoleto(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer) As Recordset

        Dim sqlSelect As New StringBuilder
        Dim contasReceber As New Repositorio.ContasReceber
        Dim contasreceberBolRecordset As New UAUADODB.Recordset

        Try


            ' Returns every column and row of VwContasReceberBoleto for the sale. The caller gets
            ' the recordset as loaded and must handle an empty one itself.
            sqlSelect.AppendLine("Select * From VwContasReceberBoleto")
            sqlSelect.AppendLine($"    Where Empresa_prc = {empresa}" & "")
            sqlSelect.AppendLine($"    And Obra_Prc = '{Replace(obra, "'", "''")}'")
            sqlSelect.AppendLine($"    And NumVend_prc = {numVenda}" & "")


            Dim sqlCmd As String = sqlSelect.ToString()
            Return contasReceber.LoadSqlRecordset(sqlCmd)

        Catch ex As Exception
            ' Bare Throw rethrows with the original stack trace kept.
            Throw
        End Try
    End Function

#Region "Histórico de Vendas"

    ''' <summary>
    ''' Retorna o último histórico da venda
    ''' </summary>    
    Public Function ConsultarUltimohistoricoDeVenda(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroVenda As Integer) As Repositorio.VendaHist
        Try
            Dim vendaHist As New Repositorio.VendaHist
            ' Top 1 together with a descending order on Num_vhist yields only the highest-numbered
            ' history row; for entries 1, 2 and 5 it loads entry 5. The repository comes back even
            ' when nothing matched, so callers must check DefaultView.EOF before reading fields.
            vendaHist.Query.Top = 1
            vendaHist.Where.Empresa_vhist.Value = codigoEmpresa
            vendaHist.Where.Obra_vhist.Value = codigoObra
            vendaHist.Where.NumVend_vhist.Value = numeroVenda
            vendaHist.Query.AddOrderBy("Num_vhist", WhereParameter.Dir.DESC)
            vendaHist.Query.Load("AND")
            Return vendaHist
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Consulta o último Número do historico de venda
    ''' </summary>    
    Function ConsultarUltimoNumeroHistoricoDeVenda(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroVenda As Integer) As Integer
        Try
            Dim vendaHist As New Repositorio.VendaHist
            With vendaHist
                .Query.Top = 1
                .Where.Empresa_vhist.Value = codigoEmpresa
                .Where.Obra_vhist.Value = codigoObra
                .Where.NumVend_vhist.Value = numeroVenda
                .Query.AddOrderBy("Num_vhist", WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            ' With no history rows the result is 0 instead of an error; otherwise it is the
            ' highest Num_vhist, for example 3 when entries 1 to 3 exist.
            If vendaHist.DefaultView.EOF Then
                Return 0
            Else
                Return vendaHist.Num_vhist
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "Cobrar Taxa de Boleto"

    Public Function VendaCobraTaxaDeBoleto(empresa As Short, obra As String, venda As Integer) As Boolean
        Try
            Dim sql As New StringBuilder
            Dim repositorioVenda As New Repositorio.Vendas
            ' The sale is looked up in both Vendas and VendasRecebidas, and UNION merges the flag
            ' from each into a single TAXA column.
            sql.AppendLine("SELECT CobrarTaxaBol_Ven AS TAXA")
            sql.AppendLine("FROM Vendas ")
            sql.AppendLine(String.Format("WHERE Empresa_ven = {0}", empresa))
            sql.AppendLine(String.Format("AND Obra_Ven = '{0}'", Replace(obra, "'", "''")))
            sql.AppendLine(String.Format("AND Num_Ven = {0}", venda))

            sql.AppendLine("UNION ")

            sql.AppendLine("SELECT CobrarTaxaBol_VRec AS TAXA")
            sql.AppendLine("FROM VendasRecebidas ")
            sql.AppendLine(String.Format("WHERE Empresa_VRec  = {0}", empresa))
            sql.AppendLine(String.Format("AND Obra_VRec  = '{0}'", Replace(obra, "'", "''")))
            sql.AppendLine(String.Format("AND Num_VRec  = {0}", venda))

            ' Only the first row of the combined result is read below.
            repositorioVenda.loadDefaultView(sql.ToString)

            ' A sale found in neither table counts as not charging the fee.
            If repositorioVenda.DefaultView.EOF Then
                Return False
            Else
                ' True only when TAXA equals 1; any other value, such as 0, gives false.
                Return IIf(repositorioVenda.DefaultView.Fields("TAXA").Value = 1, True, False)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


End Class
