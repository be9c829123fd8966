' Looks up and updates payment-process data by building SQL text, with every text argument's
' single quotes doubled, and running it through repository objects' LoadSqlRecordset or
' ExecuteSql. Item descriptions come from contract items or from the composition and input
' catalogs, trying sources in a fixed order. Other methods test how a process was created, change
' its department after a permission check, suggest an approval-limit value range and total
' purchased quantities in one unit. The last two methods build one Dados_Proc query object: the
' select list from MontarObjetoCamposProcEmissao references Parc_Proc columns, so that object must
' then go through MontarObjetoRelacionamentoProcEmissao, which adds the Parc_Proc join.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Pagamentos.Common
Imports System.Text
Imports Talledex.UAU.DAL.BusinessEntity
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Comp.Dto

Partial Public Class GerProcessoPagamento

#Region " RNC. 29651 "
    ''' <summary>
    ''' Returns a display description for an item of a payment process, or a fixed Portuguese
    ''' message when no source has it. Contract-linked processes try contract items found through
    ''' Dados_Proc, then through ContasPagas, then the catalogs; all others go straight to the
    ''' catalogs. Only the first row of each result is read, and Unid_itens is selected but never
    ''' returned.
    ''' </summary>
    Public Function ConsultarDescricaoItensProcesso(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal codigoItem As String, ByVal codigoContrato As Integer, ByVal tipoProcesso As Integer, Optional ByVal tipoPedido As Integer = 0) As String
        Dim strSQL As New StringBuilder
        Dim rsDescr As UAUADODB.Recordset

        Dim objItenscontrato As New Repositorio.ItensContrato
        Try
            ' Contract lookup runs for type 7 whatever the contract, or for types 1, 2, 10 and 19
            ' only when a contract is given. For example, type 2 with codigoContrato 0 skips to
            ' the catalog branch.
            If tipoProcesso = 7 OrElse (codigoContrato <> 0 AndAlso {1, 2, 10, 19}.Contains(tipoProcesso)) Then
                strSQL.AppendLine("SELECT Descr_itens, Unid_itens ")
                strSQL.AppendLine(" FROM ItensContrato INNER JOIN Dados_Proc")
                strSQL.AppendLine(" ON empresa_Proc = empresa_itens")
                strSQL.AppendLine(" AND contrato_Proc = contrato_itens ")
                strSQL.AppendLine(" WHERE Num_Proc = " & numeroProcesso)
                strSQL.AppendLine(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                strSQL.AppendLine(" AND Empresa_Proc = " & codigoEmpresa)
                strSQL.AppendLine(" AND Serv_itens = '" & Replace(codigoItem, "'", "''") & "'")
                rsDescr = objItenscontrato.LoadSqlRecordset(strSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                If Not rsDescr.EOF Then

                    Return rsDescr.Fields("Descr_itens").Value & ""
                Else
                    ' Reached when no Dados_Proc row for this process joins to a contract item
                    ' with this code. The contract is then taken from the process's paid entries
                    ' in ContasPagas.
                    strSQL = New StringBuilder
                    strSQL.AppendLine(" SELECT Descr_itens, Unid_itens FROM ItensContrato ")
                    strSQL.AppendLine(" INNER JOIN ContasPagas")
                    strSQL.AppendLine(" ON Empresa_itens = Empresa_pag")
                    strSQL.AppendLine(" AND Contrato_itens = Contrato_Pag")
                    strSQL.AppendLine(" WHERE Serv_itens = '" & Replace(codigoItem, "'", "''") & "'")
                    strSQL.AppendLine(" AND Empresa_pag = " & codigoEmpresa)
                    strSQL.AppendLine(" AND NumProc_Pag = " & numeroProcesso)
                    strSQL.AppendLine(" AND ObraProc_Pag = '" & Replace(codigoObra, "'", "''") & "'")
                    rsDescr = objItenscontrato.LoadSqlRecordset(strSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                    If Not rsDescr.EOF Then
                        Return rsDescr.Fields("Descr_itens").Value & ""
                    Else
                        ' Last resort for contract-linked processes. The message is returned as if
                        ' it were a description, so callers can only tell it apart by its text.
                        Dim objInsumosGeral As New Repositorio.InsumosGeral
                        Dim strSQLInsumosGeral As String = MontarConsultaDescricaoInsumoOuComposicao(codigoItem)
                        rsDescr = objInsumosGeral.LoadSqlRecordset(strSQLInsumosGeral, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                        If Not rsDescr.EOF Then
                            Return rsDescr.Fields("DescItemProc").Value & ""
                        Else
                            Return "Insumo Não Cadastrado no Geral!"
                        End If
                    End If
                End If
            Else

                Dim strDescricao As String = ""

                Dim objInsumosGeralComposicao As New Repositorio.InsumosGeral
                Dim strSQLInsumosGeralquery As String = MontarConsultaDescricaoInsumoOuComposicao(codigoItem)


                rsDescr = objInsumosGeralComposicao.LoadSqlRecordset(strSQLInsumosGeralquery, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                strDescricao = ""

                Dim objInsumosGeralComposicaoi As New Repositorio.InsumosGeral
                Dim strSQLInsumosGeralqueryi As String = MontarConsultaDescricaoInsumoOuComposicao(codigoItem)

                rsDescr = objInsumosGeralComposicaoi.LoadSqlRecordset(strSQLInsumosGeralqueryi, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                If Not rsDescr.EOF Then
                    strDescricao = rsDescr.Fields("DescItemProc").Value & ""
                End If

                ' A catalog row with a blank description is treated like a missing row and also
                ' yields the message.
                If Not strDescricao = "" Then
                    Return strDescricao
                Else
                    Return "Insumo Não Cadastrado no Insumo Geral ou Composições"
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds a UNION of Composicoes and InsumosGeral matched on the same code, renamed to
    ''' DescItemProc so both halves share one column. UNION drops identical descriptions, but if
    ''' both tables hold the code with different texts two rows come back in no set order, and
    ''' callers take the first.
    ''' </summary>
    Private Function MontarConsultaDescricaoInsumoOuComposicao(codigoItem As String) As String
        Try
            Return String.Format("SELECT Descr_comp AS DescItemProc FROM Composicoes 
                    WHERE Cod_comp = '{0}'
                    UNION 
                    SELECT Descr_ins AS DescItemProc FROM InsumosGeral 
                    WHERE Cod_ins = '{1}'", Replace(codigoItem, "'", "''"), Replace(codigoItem, "'", "''"))
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns True when the process exists and meets either condition. First condition: the
    ''' process has no quotation, a document type other than 6 or 18, and no measurement code, and
    ''' it is not the linked (child) side of any procvinc row. Second condition: it is the linked
    ''' side of a procvinc row whose parent process has no quotation and a document type other than
    ''' 6 or 18.
    ''' </summary>
    Public Function ProcessoFoiGeradoPeloAssistentePagamento(NumEmpresa As Int32, ObraProcesso As String, NumProcesso As Integer) As Boolean
        Dim strSQL As New System.Text.StringBuilder
        Dim objDado_Proc = New Repositorio.Dados_Proc

        Try

            'Verifica se o Processo que está tentando Alterar não foi gerado por Complemento 
            'de Contrato (Parcelas) ou por Movimentação de Medições.
            strSQL.AppendLine("SELECT num_proc FROM dados_proc  ")
            strSQL.AppendLine("  WHERE  Empresa_proc =   " & NumEmpresa)
            strSQL.AppendLine("     AND  Obra_Proc = '" & Replace(ObraProcesso, "'", "''") & "' ")
            strSQL.AppendLine("     AND Num_Proc = " & NumProcesso & vbNewLine)
            ' coalesce makes a NULL quotation or measurement number count as 0, so NULL and zero
            ' are treated alike.
            strSQL.Append("     AND ( (   coalesce(NumCot_proc,0) = 0   ")
            strSQL.AppendLine("                                AND TipoDoc_Proc NOT IN (6,18) AND coalesce(CodMed_Proc,0) = 0")
            strSQL.AppendLine("                                AND NOT EXISTS( SELECT procvinc.NumProc_PrVinc    ")
            strSQL.AppendLine("                                                  FROM procvinc  where  Dados_Proc.Empresa_proc = procvinc.Empresa_PrVinc    ")
            strSQL.AppendLine("                                                  AND Dados_Proc.Obra_Proc = procvinc.Obra_PrVinc   ")
            strSQL.AppendLine("                                                  AND Dados_Proc.num_proc = procvinc.NumProcvinc_PrVinc)   ")
            strSQL.AppendLine("          )    ")
            strSQL.Append("           OR EXISTS(   ")
            strSQL.AppendLine("              SELECT numproc_prvinc FROM procvinc  where  Dados_Proc.Empresa_proc = procvinc.Empresa_PrVinc    ")
            strSQL.AppendLine("              AND Dados_Proc.Obra_Proc = procvinc.Obra_PrVinc   ")
            strSQL.AppendLine("              AND Dados_Proc.num_proc = procvinc.NumProcvinc_PrVinc                 ")
            strSQL.AppendLine("              AND EXISTS(    ")
            strSQL.AppendLine("                       SELECT num_proc FROM dados_proc PAIS WHERE    ")
            strSQL.AppendLine("                       Pais.Empresa_proc = procvinc.Empresa_PrVinc    ")
            strSQL.AppendLine("                        AND Pais.Obra_Proc = procvinc.Obra_PrVinc   ")
            strSQL.AppendLine("                        AND Pais.num_proc = procvinc.NumProc_PrVinc   ")
            strSQL.AppendLine("                        AND coalesce(Pais.NumCot_proc,0) = 0    ")
            strSQL.AppendLine("                        AND Pais.TipoDoc_Proc NOT IN (6,18) ")
            strSQL.AppendLine("                        AND coalesce(CodMed_Proc,0) = 0)  ")
            strSQL.AppendLine("          )    ")
            strSQL.AppendLine("        ) ")

            ' A matching process gives at most one row, so the count is greater than zero only
            ' when the conditions hold.
            Return objDado_Proc.LoadSqlRecordset(strSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).RecordCount > 0

        Catch ex As Exception
            Throw

        Finally

            If Not strSQL Is Nothing Then
                strSQL = Nothing
            End If

        End Try
    End Function
    ''' <summary>
    ''' Changes the department of a process only if the user has alteration permission on FIANALISE.
    ''' Without it, returns False and runs nothing. Otherwise returns True after the UPDATE, even
    ''' when no DadosProcParam row matched.
    ''' </summary>
    Public Function AlterarProcessoPagamentoDepartamento(ByVal LoginUsr As String, ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal codigoDepartamento As String) As Boolean
        Dim objParc_Proc As New Repositorio.Parc_Proc
        Dim objPermissoes As New GerPermissoes

        Try
            If Not objPermissoes.PossuiPermissao(LoginUsr, "FIANALISE", EnumPermissaoUAU.Alteracao) Then
                Return False
            End If

            objParc_Proc.ExecuteSql(MontaConsultaAlterarDadosProcParamDepartamento(codigoEmpresa, codigoObra, numeroProcesso, codigoDepartamento), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Return True

        Catch ex As Exception
            Throw

        Finally
            If Not objParc_Proc Is Nothing Then
                objParc_Proc = Nothing
            End If
            If Not objPermissoes Is Nothing Then
                objPermissoes = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Produces the UPDATE text for DadosProcParam keyed by company, work and process number. A
    ''' department that is empty or only spaces is written as NULL, for example "  " becomes NULL.
    ''' Any other value is stored as given, untrimmed, so "D1 " stays 'D1 '. Trim is called on the
    ''' argument, so Nothing raises an exception.
    ''' </summary>
    Public Function MontaConsultaAlterarDadosProcParamDepartamento(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal codigoDepartamento As String) As String
        Dim strSQL As New StringBuilder

        Try
            With strSQL
                .Append("UPDATE DadosProcParam")
                .Append(" SET CodDepartamento_ProcPar = " & IIf(codigoDepartamento.Trim.Equals(String.Empty), "NULL", "'" & Replace(codigoDepartamento, "'", "''") & "'"))
                .Append(" WHERE Empresa_ProcPar = " & codigoEmpresa)
                .Append(" AND Obra_ProcPar = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND NumProc_ProcPar = " & numeroProcesso)
                Return strSQL.ToString
            End With

        Catch ex As Exception
            Throw
        Finally
            If Not strSQL Is Nothing Then
                strSQL = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns two values from type-14 Alcada limits. Element 0 is the highest limit among users
    ''' who share a UsrLot department with this user, counting only limits strictly below the user's
    ''' own maximum, or below 999999999999 when the user has none. Element 1 is the user's own
    ''' maximum. Example: the user has 5000 and colleagues have 3000 and 8000, giving {3000, 5000}.
    ''' </summary>
    Public Function SugereFaixaValorConsulta(ByVal usuario As String) As Double()
        Dim strSQL As StringBuilder = New StringBuilder
        Dim objProcesso As New Repositorio.Dados_Proc
        Dim rsResultado As UAURecordset
        Dim ar_RetVal(1) As Double
        Try

            strSQL.Append("SELECT MAX(valor_alc),  ")
            strSQL.Append("       (Select MAX(valor_alc) FROM Alcada WHERE  alcada.login_alc = '" & Replace(usuario, "'", "''") & "' AND alcada.tipo_alc = 14)" _
                     & "FROM Alcada " _
                     & "     WHERE tipo_alc = 14")
            strSQL.Append("AND login_alc IN ( SELECT DISTINCT user_ul FROM   UsrLot ul  " _
         & "                        WHERE  ul.Depto_ul IN (SELECT usrlot.Depto_ul  " _
         & "                   FROM UsrLot WHERE  User_ul =  '" & Replace(usuario, "'", "''") & "'))  ")
            strSQL.Append("AND alcada.valor_alc < ( " _
         & "                        Select COALESCE(MAX(valor_alc), 999999999999) " _
         & "                        FROM Alcada " _
         & "                        WHERE  alcada.login_alc = '" & Replace(usuario, "'", "''") & "'  AND alcada.tipo_alc = 14)")

            ' An aggregate query without GROUP BY always yields exactly one row, so the fields are
            ' read without an EOF check.
            rsResultado = objProcesso.LoadSqlRecordset(strSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' A NULL maximum, meaning no qualifying limits, is reported as 0.
            ar_RetVal(0) = 0
            ar_RetVal(1) = 0
            If Not IsDBNull(rsResultado.Fields(0).Value) Then
                ar_RetVal(0) = CDbl(rsResultado.Fields(0).Value)
            End If
            If Not IsDBNull(rsResultado.Fields(1).Value) Then
                ar_RetVal(1) = CDbl(rsResultado.Fields(1).Value)
            End If
            Return ar_RetVal

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorna a soma das quantidades compradas do insumo na obra.
    ''' </summary>
    Public Function BuscaQtdeCompradaInsumoObra(ByVal StrEmpresa As String, ByVal strObra As String, ByVal StrInsumo As String, ByVal strUnidConv As String) As Double
        ' Sums quantities of one input bought on one work, grouped by purchase unit, converting
        ' each group to strUnidConv. When Converter returns False the group's raw quantity is
        ' added unconverted. Example: groups of 10 "cx" and 5 "un" with target "un": if cx
        ' converts to 120, the total is 125; if that conversion fails, the total is 15.
        Dim strSQL As New StringBuilder
        Dim rsItens As New UAUADODB.Recordset
        Dim objItenProc As New Repositorio.Dados_Proc()
        Dim objGerConvUnid As New GerConversaoUnid()
        Dim dQtdeTotal As Double
        Dim dFch As Double
        Try

            With strSQL
                .Append("SELECT UnidProc_Item AS UnidCompra_item ")
                .Append("      ,COALESCE(SUM(QtdeProc_Item), 0) AS QtdeCompra_Item ")
                .Append("  FROM Itens_Proc ")
                .Append(" WHERE CodInsProc_Item = '" & Replace(StrInsumo, "'", "''") & "' ")
                ' The company is compared as quoted text because it arrives as a string.
                .Append("   AND Empresa_item    = '" & Replace(StrEmpresa, "'", "''") & "'")
                .Append("   AND ObraProc_Item   = '" & Replace(strObra, "'", "''") & "' ")
                .Append("GROUP BY UnidProc_Item ")
            End With

            rsItens = objItenProc.LoadSqlRecordset(strSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)


            dQtdeTotal = 0
            While Not rsItens.EOF
                ' Groups whose total is zero or negative are left out of the sum.
                If rsItens.Fields("QtdeCompra_Item").Value > 0 Then
                    ' On success the converted quantity is read back from dFch.
                    If Not objGerConvUnid.Converter(Repositorio.eTipoUnidMotor.TuUnidCompra, rsItens.Fields("QtdeCompra_Item").Value, dFch, rsItens.Fields("UnidCompra_item").Value, strUnidConv, 0, False, False, "", "") Then
                        dFch = rsItens.Fields("QtdeCompra_Item").Value
                    End If
                    dQtdeTotal = dQtdeTotal + dFch
                End If
                rsItens.MoveNext()
            End While
            rsItens = Nothing
            Return dQtdeTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets up a distinct select list of every Parc_Proc column, the process keys, quotation,
    ''' purchase order, contract and measurement numbers. It adds ValPagar as value plus additions
    ''' minus discount, for example 1000 + 50 - 30 = 1020, and EnviadoComoRiscoSacado with NULL
    ''' shown as 0.
    ''' </summary>
    Public Function MontarObjetoCamposProcEmissao() As Repositorio.Dados_Proc
        Try

            Dim objProc As New Repositorio.Dados_Proc
            ' With only these columns selected, rows that the later left joins repeat for one
            ' parcel collapse into one.
            objProc.Query.Distinct = True
            objProc.Query.AddResultExpression("Parc_Proc.*")
            objProc.Query.AddResultColumn("Empresa_proc", "Dados_Proc.Empresa_Proc", "Dados_Proc")
            objProc.Query.AddResultColumn("Obra_Proc", "Dados_Proc.Obra_proc", "Dados_Proc")
            objProc.Query.AddResultColumn("Num_Proc", "Dados_Proc.Num_Proc", "Dados_Proc")
            objProc.Query.AddResultExpression("((Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) - Parc_Proc.DescParc_Proc)", "ValPagar")
            objProc.Query.AddResultColumn("NumCot_Proc")
            objProc.Query.AddResultColumn("OrdemCompra_Proc")
            objProc.Query.AddResultColumn("Contrato_Proc")
            objProc.Query.AddResultColumn("CodMed_Proc")
            objProc.Query.AddResultColumn("ISNULL(Parc_proc.EnviadoComoRiscoSacado_proc,0)", "EnviadoComoRiscoSacado")


            Return objProc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the joins to the object passed in and returns that same object, so the caller's
    ''' instance is changed in place.
    ''' </summary>
    Public Function MontarObjetoRelacionamentoProcEmissao(ByVal campos As Repositorio.Dados_Proc) As Repositorio.Dados_Proc
        Try
            Dim objCampos As New Repositorio.Dados_Proc
            Dim objPermissoes As New GerPermissoes()
            Dim strSQL As New StringBuilder
            Dim objConsulta As Repositorio.Dados_Proc = campos

            With objConsulta

                ' Inner join, so only processes with at least one parcel are returned.
                .Joins.Add("Parc_Proc", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("Parc_Proc").Empresa_proc.JoinColumn = "Empresa_proc"
                .Joins.Item("Parc_Proc").Num_Proc.JoinColumn = "Num_Proc"
                .Joins.Item("Parc_Proc").Obra_Proc.JoinColumn = "Obra_Proc"

                ' Invoice links are matched per parcel through the parcel number. The left join
                ' keeps parcels that have none.
                .Joins.Add("Notfisc_Proc", JoinParameter.enumJoinType.LeftJoin)
                .Joins.Item("Notfisc_Proc").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.Empresa_proc, WhereParameter.Operand.Equal).JoinColumn = "Empresa_proc"
                .Joins.Item("Notfisc_Proc").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.Obra_Proc, WhereParameter.Operand.Equal).JoinColumn = "Obra_Proc"
                .Joins.Item("Notfisc_Proc").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.Num_Proc, WhereParameter.Operand.Equal).JoinColumn = "Num_Proc"
                .Joins.Item("Notfisc_Proc").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.NumParc_Proc, WhereParameter.Operand.Equal).JoinColumn = "NumParc_Proc"

                ' Joined through the invoice link's company and invoice number, so it is empty
                ' whenever Notfisc_Proc is.
                .Joins.Add("NotasFiscaisEnt", JoinParameter.enumJoinType.LeftJoin)
                .Joins.Item("NotasFiscaisEnt").AddJoinCondition(.Joins.Item("Notfisc_Proc"), Repositorio.Notfisc_Proc.Parameters.Empresa_proc, WhereParameter.Operand.Equal).JoinColumn = "Empresa_nfe"
                .Joins.Item("NotasFiscaisEnt").AddJoinCondition(.Joins.Item("Notfisc_Proc"), Repositorio.Notfisc_Proc.Parameters.NumNfe_Proc, WhereParameter.Operand.Equal).JoinColumn = "Num_nfe"


                ' The account is matched on company, bank number and account number taken from the
                ' parcel.
                .Joins.Add("CCorrente", JoinParameter.enumJoinType.LeftJoin)
                .Joins.Item("CCorrente").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.Empresa_proc, WhereParameter.Operand.Equal).JoinColumn = "Empresa_banco"
                .Joins.Item("CCorrente").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.BanContParc_proc, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
                .Joins.Item("CCorrente").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.Conta_Proc, WhereParameter.Operand.Equal).JoinColumn = "Conta_banco"

                ' The bank is matched on bank number alone.
                .Joins.Add("Bancos", JoinParameter.enumJoinType.LeftJoin)
                .Joins.Item("Bancos").AddJoinCondition(.Joins.Item("Parc_Proc"), Repositorio.Parc_Proc.Parameters.BanContParc_proc, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"

            End With
            Return objConsulta

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
