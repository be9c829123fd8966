' Queries executed quantities and acompanhamento records for a company, obra, item, service and
' product from the AcompExecContrato, AcExeContPl and AcServico tables. The quantity methods build
' SQL text by concatenation. Before embedding, they double single quotes in string arguments and
' rebuild comma-separated NumPer lists through FormatarListaNumPer. The SQL then runs through a
' short-lived AcompExecContrato's LoadSqlRecordset, and one aggregate column is read from the
' result. The lookup and validation methods instead set Where values on entity objects and call
' Query.Load("AND"), so every filter that was set must match; the validation ones report a found
' row through ResultadoExecucao.Sucesso.
Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerAcompExecContrato

#Region "Métodos Públicos"

    ''' <summary>
    ''' Counts executed units for an item, service and product across the NumPer values in
    ''' numperson. Quantities are first gathered per NumPer from two sources. One is contract
    ''' acompanhamentos linked through AcExeContPl for contratoPl. The other is AcServico entries of
    ''' the obra that have no ContratoServ_acs and are not rework; these are not filtered by
    ''' contratoPl. Each resulting row then adds its own quantity when it is at most 1, and adds
    ''' exactly 1 when the quantity is larger.
    ''' </summary>
    Public Function ObterQtdeAcompTotalDeUnidades(
        empresa As Integer,
        obra As String,
        item As String,
        servico As String,
        produtoSel As Integer,
        contratoPl As Integer,
        numperson As String) As Double

        Dim sql As New StringBuilder()
        Dim dt As New UAUrecordset
        Try
            ' Doubling single quotes keeps each text value inside its SQL literal, e.g. an item
            ' D'X is embedded as 'D''X'.
            obra = Replace(obra, "'", "''")
            item = Replace(item, "'", "''")
            servico = Replace(servico, "'", "''")
            ' Rebuilt so only integers reach the IN lists; a non-numeric entry raises the parse
            ' exception before any SQL runs.
            numperson = FormatarListaNumPer(numperson)
            ' ACOMP is the AcompExecContrato sums UNION ALL the AcServico sums, from which EXCEPT
            ' drops NumPer, quantity and ContratoServ tuples that the two later subqueries also
            ' return. The outer query groups ACOMP by Qtde1, so rows with quantities 0.5, 0.5, 2
            ' and 3 give group values 1.0, 1 and 1, and QTDETOTAL is 3.0. COALESCE turns an empty
            ' set into 0.
            sql.Append(" SELECT COALESCE(SUM(QTDE),0) AS QTDETOTAL FROM (" &
                       "  SELECT  (CASE" &
                       "	 WHEN (Qtde1)  <=  1" &
                       "                   THEN SUM(Qtde1)" &
                       "                       ELSE SUM(1)" &
                       "                           END ) AS Qtde" &
                       " FROM (" &
                       "                   SELECT AcExeContPl.NumPer_AcPl, COALESCE(SUM(AcompExecContrato.Qtde_aec),0) AS Qtde1, AcompExecContrato.Contrato_aec" &
                       "      FROM   AcompExecContrato" &
                       "              INNER JOIN AcExeContPl" &
                       "                    ON  AcompExecContrato.Empresa_aec = AcExeContPl.Empresa_AcPl" &
                       "            AND AcompExecContrato.Contrato_aec = AcExeContPl.Contrato_AcPl" &
                       "           AND AcompExecContrato.Cod_aec = AcExeContPl.CodAec_AcPl" &
                       "   WHERE  AcompExecContrato.Empresa_aec =   " & empresa &
                       "     AND AcExeContPl.Item_AcPl =  '" & item & "'" &
                       "     AND AcompExeccontrato.Serv_aec = '" & servico & "'" &
                       "     AND AcExeContPl.Prod_AcPl =     " & produtoSel &
                       "     AND AcExeContPl.ContratoPl_AcPl =  " & contratoPl &
                       "     AND AcExeContPl.NumPer_AcPl IN ( " & numperson & ") " &
                       " GROUP BY AcExeContPl.NumPer_AcPl, AcompExecContrato.Contrato_aec   UNION ALL (" &
                       "   (" &
                       "  SELECT AcServico.NumPer_acs, COALESCE(SUM(AcServico.Qtde_acs),0) AS Qtde2, AcServico.ContratoServ_acs" &
                       "      FROM   AcServico" &
                       "      WHERE  AcServico.Empresa_acs =  " & empresa &
                       "     AND    AcServico.Obra_acs = '" & obra & "'" &
                       "     AND AcServico.Serv_acs = '" & servico & "'" &
                       "     AND AcServico.Item_acs =  '" & item & "'" &
                       "     AND AcServico.Prod_acs =  " & produtoSel &
                       "     AND AcServico.Retrabalho_acs = 0 " &
                       "     AND AcServico.ContratoServ_acs IS NULL " &
                       "     AND NumPer_acs IN ( " & numperson & ")" &
                       "     GROUP BY AcServico.NumPer_acs, AcServico.Qtde_acs, AcServico.ContratoServ_acs" &
                       "    EXCEPT " &
                       "     SELECT AcServico.NumPer_acs, AcServico.Qtde_acs, AcServico.ContratoServ_acs" &
                       "      FROM AcServico" &
                       "      INNER	JOIN AcExeContPl" &
                       "      ON AcExeContPl.Empresa_AcPl = AcServico.Empresa_acs" &
                       "      AND AcExeContPl.ContratoPl_AcPl = AcServico.Contrato_acs" &
                       "      AND AcExeContPl.NumPer_AcPl = AcServico.NumPer_acs" &
                       "      INNER JOIN AcompExecContrato" &
                       "      ON AcompExecContrato.Empresa_aec = AcServico.Empresa_acs" &
                       "      AND AcompExecContrato.Contrato_aec = AcServico.ContratoServ_acs" &
                       "      AND AcompExecContrato.Cod_aec = AcServico.CodAcExeCont_acs" &
                       "      WHERE  AcServico.Empresa_acs =  " & empresa &
                       "     AND    AcServico.Obra_acs = '" & obra & "'" &
                       "     AND AcServico.Serv_acs = '" & servico & "'" &
                       "     AND AcServico.Item_acs =  '" & item & "'" &
                       "     AND AcServico.Prod_acs =  " & produtoSel &
                       "     AND AcServico.Retrabalho_acs = 0 " &
                       "     AND AcServico.ContratoServ_acs IS NULL " &
                       "     AND NumPer_acs IN ( " & numperson & ") " &
                       "     GROUP BY AcServico.NumPer_acs, AcServico.Qtde_acs, AcServico.ContratoServ_acs " &
                       " ) EXCEPT  " &
                       "  SELECT AcServico.NumPer_acs, AcServico.Qtde_acs, AcServico.ContratoServ_acs  " &
                       "  FROM   AcServico" &
                       "   INNER JOIN	AcompExecContrato " &
                       "   ON AcompExecContrato.Empresa_aec = AcServico.Empresa_acs" &
                       "     AND AcompExecContrato.Contrato_aec = AcServico.ContratoServ_acs" &
                       "    AND AcompExecContrato.Cod_aec = AcServico.CodAcExeCont_acs" &
                       "    WHERE  AcServico.Empresa_acs =  " & empresa &
                       "     AND    AcServico.Obra_acs = '" & obra & "'" &
                       "    AND AcServico.Serv_acs = '" & servico & "'" &
                       "    AND AcServico.Item_acs =  '" & item & "'" &
                       "    AND AcServico.Prod_acs =  " & produtoSel &
                       "    AND NumPer_acs IN ( " & numperson & ") " &
                       "    )) AS ACOMP     " &
                       " GROUP BY ACOMP.Qtde1" &
                       "      ) AS ACOMPTOTAL  ")

            ' The AcompExecContrato instance only serves to run the SQL text and is disposed once
            ' the recordset has been returned.
            Using objAcomp As New AcompExecContrato
                dt = objAcomp.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
            End Using

            ' Guards an empty recordset; otherwise only the first row's QTDETOTAL is read.
            If dt.RecordCount = 0 Then Return 0

            Return Dbl(dt.Fields("QTDETOTAL").Value)
        Catch
            Throw
        Finally
            If (sql IsNot Nothing) Then
                sql = Nothing
            End If
            If (dt IsNot Nothing) Then
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Sums the non-rework AcServico quantities of contract contratoPl for the listed NumPer
    ''' values. When contratoServ is True, only entries with no ContratoServ_acs value count; when
    ''' False, entries with and without it are summed together.
    ''' </summary>
    Public Function ObterQtdeAcompUnidPersonAcServico(
        empresa As Integer,
        obra As String,
        item As String,
        servico As String,
        produtoSel As Integer,
        contratoPl As Integer,
        numperson As String,
        contratoServ As Boolean) As Double

        Dim sql As New StringBuilder()
        Dim dt As New UAUrecordset
        Try
            obra = Replace(obra, "'", "''")
            item = Replace(item, "'", "''")
            servico = Replace(servico, "'", "''")
            numperson = FormatarListaNumPer(numperson)
            With sql
                ' The alias carries surrounding spaces that only pad the SQL, and the field is
                ' read back as QtdeAcs. An aggregate without GROUP BY always yields one row, and
                ' COALESCE turns no matches into 0, so the field read below needs no empty check.
                .AppendFormat("SELECT COALESCE( SUM({0}),0) AS {1} ", AcServico.ColumnNames.Qtde_acs, " QtdeAcs ")
                .Append("FROM AcServico ")
                .Append("WHERE ")
                .Append(" AcServico.Empresa_acs = " & empresa)
                .Append(" AND AcServico.Obra_acs = '" & obra & "'")
                .Append(" AND AcServico.Item_acs = '" & item & "'")
                .Append(" AND AcServico.Serv_acs = '" & servico & "'")
                .Append(" AND AcServico.Prod_acs = " & produtoSel)
                ' Unlike the total above, the contract filter here applies to
                ' AcServico.Contrato_acs directly rather than through AcExeContPl.
                .Append(" AND AcServico.Contrato_acs = " & contratoPl)
                If (contratoServ) Then
                    .Append(" AND ContratoServ_acs IS NULL ")
                End If
                .Append(" AND AcServico.NumPer_acs IN ( " & numperson & " )")
                .Append(" AND AcServico.Retrabalho_acs = 0 ")
            End With

            Using objAcomp As New AcompExecContrato
                dt = objAcomp.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
            End Using

            Return Dbl(dt.Fields("QtdeAcs").Value)
        Catch
            Throw
        Finally
            If (sql IsNot Nothing) Then
                sql = Nothing
            End If
            If (dt IsNot Nothing) Then
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Sums rework quantities (Retrabalho_acs = 1) for a single NumPer. It mirrors the non-rework
    ''' sum but takes one integer instead of a list, so no list formatting is needed.
    ''' </summary>
    Public Function ObterQtdeRetrabalhoUnidPersonAcServico(
        empresa As Integer,
        obra As String,
        item As String,
        servico As String,
        produtoSel As Integer,
        contratoPl As Integer,
        numper As Integer) As Double

        Dim sql As New StringBuilder()
        Dim dt As New UAUrecordset
        Try
            obra = Replace(obra, "'", "''")
            item = Replace(item, "'", "''")
            servico = Replace(servico, "'", "''")
            With sql
                .AppendFormat("SELECT COALESCE( SUM({0}),0) AS {1} ", AcServico.ColumnNames.Qtde_acs, " RetrabalhoAcs ")
                .Append("FROM AcServico ")
                .Append("WHERE ")
                .Append(" AcServico.Empresa_acs = " & empresa)
                .Append(" AND AcServico.Obra_acs = '" & obra & "'")
                .Append(" AND AcServico.Item_acs = '" & item & "'")
                .Append(" AND AcServico.Serv_acs = '" & servico & "'")
                .Append(" AND AcServico.Prod_acs = " & produtoSel)
                .Append(" AND AcServico.Contrato_acs = " & contratoPl)
                ' The integer is concatenated directly, so no quoting is required for this filter.
                .Append(" AND AcServico.NumPer_acs = " & numper)
                .Append(" AND AcServico.Retrabalho_acs = 1 ")
            End With

            Using objAcomp As New AcompExecContrato
                dt = objAcomp.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
            End Using

            Return Dbl(dt.Fields("RetrabalhoAcs").Value)
        Catch
            Throw
        Finally
            If (sql IsNot Nothing) Then
                sql = Nothing
            End If
            If (dt IsNot Nothing) Then
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Rework sum with an optional NumPer. With 0 or any negative value the NumPer filter is left
    ''' out and the sum covers every NumPer of the contract. For example, numPer 0 totals all rework
    ''' of the contract, while numPer 4 totals only NumPer 4.
    ''' </summary>
    Public Function ObterQtdeRetrabalhoAcServico(
      empresa As Integer,
      obra As String,
      item As String,
      servico As String,
      produtoSel As Integer,
      contratoPl As Integer,
      Optional numPer As Integer = 0) As Double

        Dim sql As New StringBuilder()
        Dim dt As New UAUrecordset
        Try
            obra = Replace(obra, "'", "''")
            item = Replace(item, "'", "''")
            servico = Replace(servico, "'", "''")
            With sql
                .AppendFormat("SELECT COALESCE( SUM({0}),0) AS {1} ", AcServico.ColumnNames.Qtde_acs, " RetrabalhoAcs ")
                .Append("FROM AcServico ")
                .Append("WHERE ")
                .Append(" AcServico.Empresa_acs = " & empresa)
                .Append(" AND AcServico.Obra_acs = '" & obra & "'")
                .Append(" AND AcServico.Item_acs = '" & item & "'")
                .Append(" AND AcServico.Serv_acs = '" & servico & "'")
                .Append(" AND AcServico.Prod_acs = " & produtoSel)
                .Append(" AND AcServico.Contrato_acs = " & contratoPl)
                .Append(" AND AcServico.Retrabalho_acs = 1 ")
                If numPer > 0 Then
                    .Append(" AND AcServico.NumPer_acs = " & numPer)
                End If

            End With

            Using objAcomp As New AcompExecContrato
                dt = objAcomp.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
            End Using

            Return Dbl(dt.Fields("RetrabalhoAcs").Value)
        Catch
            Throw
        Finally
            If (sql IsNot Nothing) Then
                sql = Nothing
            End If
            If (dt IsNot Nothing) Then
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the quantity of one acompanhamento, identified by company, contract and code. The
    ''' value comes back only when the acompanhamento is linked both to an AcExeContPl row and to a
    ''' rework AcServico entry; otherwise the result is 0. Every joined row repeats the Qtde_aec of
    ''' the filtered acompanhamento, so reading the first row is enough.
    ''' </summary>
    Public Function ConsultarRetrabalhoParaExclusao(empresa As Integer,
                                        contratoServ As Integer,
                                        acompanhamento As Integer) As Double
        Try
            Dim objSql As New StringBuilder
            Dim objDt As New UAUrecordset
            With objSql
                ' COALESCE yields 0 when Qtde_aec is NULL, so CDbl below never receives a database
                ' null from this column.
                .Append("SELECT COALESCE(AcompExecContrato.Qtde_aec,0) AS Qtde ")
                .Append(" FROM AcompExecContrato ")
                .Append(" INNER JOIN AcExeContPl ")
                .Append("     ON  AcompExecContrato.Empresa_aec = AcExeContPl.Empresa_AcPl ")
                .Append("     AND AcompExecContrato.Contrato_aec = AcExeContPl.Contrato_AcPl ")
                .Append("     AND AcompExecContrato.Cod_aec = AcExeContPl.CodAec_AcPl ")
                .Append(" INNER JOIN AcServico ")
                .Append("     ON AcServico.CodAcExeCont_acs = AcompExecContrato.Cod_aec ")
                .Append("     AND AcServico.ContratoServ_acs = AcompExecContrato.Contrato_aec ")
                .Append("     AND AcServico.Empresa_acs = AcompExecContrato.Empresa_aec ")
                .Append("     AND AcServico.Retrabalho_acs = 1 ")
                .Append("   WHERE ")
                .Append("      AcompExecContrato.Empresa_aec = " & empresa)
                .Append("      And AcompExecContrato.Contrato_aec = " & contratoServ)
                .Append("      AND AcompExecContrato.Cod_aec = " & acompanhamento)
            End With

            Using Instance As New AcompExecContrato
                objDt = Instance.LoadSqlRecordset(objSql.ToString, Nothing, CommandTypeEnum.adCmdText)
            End Using

            ' No join match means no linked rework entry, which is reported as quantity 0.
            If objDt.RecordCount = 0 Then
                Return 0
            End If

            Return CDbl(objDt.Fields("Qtde").Value)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one AcompExecContrato by primary key. The entity is returned without being disposed,
    ''' so the caller owns it.
    ''' </summary>
    Public Function ConsultarAcompPorChave(Empresa_aec As Short,
                                           Contrato_aec As Integer,
                                           Cod_aec As Short) As AcompExecContrato
        Try
            Dim objAcompanhamento As New AcompExecContrato
            ' LoadByPrimaryKey takes the key as code, contract, company, the reverse of this
            ' method's parameter order.
            objAcompanhamento.LoadByPrimaryKey(Cod_aec, Contrato_aec, Empresa_aec)
            Return objAcompanhamento
        Catch
            Throw
        End Try
    End Function

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Loads acompanhamentos matching company, contract, code and service. The item acts as a
    ''' filter only when positive, so the default 0 ignores the item.
    ''' </summary>
    Private Function ConsultarAcompanhamento(empresa As Short, numContrato As Integer, codAcomp As Integer, servico As String, Optional item As Integer = 0) As AcompExecContrato

        Try
            Using objAcompanhamento As New AcompExecContrato
                With objAcompanhamento
                    .Where.Empresa_aec.Value = empresa
                    .Where.Contrato_aec.Value = numContrato
                    .Where.Cod_aec.Value = codAcomp
                    .Where.Serv_aec.Value = servico
                    If item > 0 Then
                        .Where.Item_aec.Value = item
                    End If
                    ' Load("AND") requires all set conditions at once.
                    .Query.Load("AND")
                End With
                Return objAcompanhamento
            End Using
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Normalises a comma-separated NumPer list by parsing each piece as an invariant-culture
    ''' integer and joining the results back with commas. For example, " 3, 012,7" becomes "3,12,7".
    ''' Null or empty input is returned unchanged, while an empty or non-numeric piece, as in
    ''' "3,,4", makes Integer.Parse throw.
    ''' </summary>
    Private Shared Function FormatarListaNumPer(numperson As String) As String
        If String.IsNullOrEmpty(numperson) Then Return numperson
        Dim valores As New System.Collections.Generic.List(Of String)
        For Each parte As String In numperson.Split(","c)
            valores.Add(Integer.Parse(parte.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", valores)
    End Function

#End Region

#Region "Métodos Font-End"

#Region "Validações"

    ''' <summary>
    ''' Sets Sucesso to True when any AcExeContPl row exists for the company, product and NumPer; no
    ''' other column is checked.
    ''' </summary>
    Public Function ConsultarUnidAcompExeContPl(empresa As Integer, produto As Integer, numPer As Integer) As ResultadoExecucao
        Try
            Dim objAcExeContPl As New AcExeContPl
            Dim Resultado As ResultadoExecucao = New ResultadoExecucao

            With objAcExeContPl
                .Where.Empresa_AcPl.Value = empresa
                .Where.Prod_AcPl.Value = produto
                .Where.NumPer_AcPl.Value = numPer
                .Query.Load("AND")
                If .DefaultView.RecordCount > 0 Then
                    Resultado.Sucesso = True
                Else
                    Resultado.Sucesso = False
                End If
            End With

            Return Resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same existence test, keyed instead by item, product, service and ContratoPl_AcPl.
    ''' </summary>
    Public Function ConsultarServAcompExeContPl(empresa As Integer, Item As String, Produto As Integer, Servico As String, Contrato As Integer) As ResultadoExecucao
        Try
            Dim objAcExeContPl As New AcExeContPl
            Dim Resultado As ResultadoExecucao = New ResultadoExecucao

            With objAcExeContPl
                .Where.Empresa_AcPl.Value = empresa
                .Where.Item_AcPl.Value = Item
                .Where.Prod_AcPl.Value = Produto
                .Where.Servico_AcPl.Value = Servico
                .Where.ContratoPl_AcPl.Value = Contrato
                .Query.Load("AND")
                If .DefaultView.RecordCount > 0 Then
                    Resultado.Sucesso = True
                Else
                    Resultado.Sucesso = False
                End If
            End With

            Return Resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded AcExeContPl entity rather than a flag, so the caller can read the rows
    ''' matching the service contract, acompanhamento code and service. An entity with no rows means
    ''' no such link exists.
    ''' </summary>
    Public Function ConsultarAcExeContPl(empresa As Integer, ContratoServico As Integer, Acompanhamento As Integer, Servico As String) As AcExeContPl
        Dim objAcExeContPl As New AcExeContPl
        Try
            With objAcExeContPl
                .Where.Empresa_AcPl.Value = empresa
                .Where.Contrato_AcPl.Value = ContratoServico
                .Where.CodAec_AcPl.Value = Acompanhamento
                .Where.Servico_AcPl.Value = Servico
                .Query.Load("AND")
            End With

            Return objAcExeContPl
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same lookup without the service filter, so every AcExeContPl row of that acompanhamento is
    ''' loaded.
    ''' </summary>
    Public Function ConsultarAcExeContPlPorChave(empresa As Integer, ContratoServico As Integer, Acompanhamento As Integer) As AcExeContPl
        Dim objAcExeContPl As New AcExeContPl
        Try
            With objAcExeContPl
                .Where.Empresa_AcPl.Value = empresa
                .Where.Contrato_AcPl.Value = ContratoServico
                .Where.CodAec_AcPl.Value = Acompanhamento
                .Query.Load("AND")
            End With

            Return objAcExeContPl
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every AcExeContPl row of one service contract in the company, across all its
    ''' acompanhamentos.
    ''' </summary>
    Public Function ConsultarAcExeContPlPorContrato(empresa As Integer, ContratoServico As Integer) As AcExeContPl
        Dim objAcExeContPl As New AcExeContPl
        Try
            With objAcExeContPl
                .Where.Empresa_AcPl.Value = empresa
                .Where.Contrato_AcPl.Value = ContratoServico
                .Query.Load("AND")
            End With

            Return objAcExeContPl
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks for any AcServico entry of the company and product, narrowing only by optional
    ''' arguments that differ from their defaults. The defaults are -1 for NumPersonalizacao and
    ''' Contrato and an empty string for Item, Servico and Obra. For example, Empresa 1 with Produto
    ''' 5 alone matches any entry of that product, and adding Servico narrows the check to that
    ''' service. Rework entries are not excluded.
    ''' </summary>
    Public Function VerificarSePossuiAcompanhamento(Empresa As Short, Produto As Integer, Optional NumPersonalizacao As Integer = -1, Optional Item As String = "", Optional Servico As String = "", Optional Obra As String = "", Optional Contrato As Integer = -1) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Try
            Using objComp As New AcServico
                With objComp
                    .Where.Empresa_acs.Value = Empresa
                    .Where.Empresa_acs.Operator = WhereParameter.Operand.Equal
                    .Where.Prod_acs.Value = Produto
                    .Where.Prod_acs.Operator = WhereParameter.Operand.Equal

                    ' NumPer 0 is a real filter value here; only -1 skips it.
                    If NumPersonalizacao <> -1 Then
                        .Where.NumPer_acs.Value = NumPersonalizacao
                        .Where.NumPer_acs.Operator = WhereParameter.Operand.Equal
                    End If

                    If Item <> "" Then
                        .Where.Item_acs.Value = Item
                        .Where.Item_acs.Operator = WhereParameter.Operand.Equal
                    End If

                    If Servico <> "" Then
                        .Where.Serv_acs.Value = Servico
                        .Where.Serv_acs.Operator = WhereParameter.Operand.Equal
                    End If

                    If Obra <> "" Then
                        .Where.Obra_acs.Value = Obra
                        .Where.Obra_acs.Operator = WhereParameter.Operand.Equal
                    End If

                    If Contrato <> -1 Then
                        .Where.Contrato_acs.Value = Contrato
                        .Where.Contrato_acs.Operator = WhereParameter.Operand.Equal
                    End If
                    ' All filters that were set are combined with AND.
                    .Query.Load("AND")

                    ' Both branches assign Sucesso, so the result never keeps a value from
                    ' elsewhere.
                    If .DefaultView.RecordCount > 0 Then
                        Resultado.Sucesso = True
                    Else
                        Resultado.Sucesso = False
                    End If
                End With
            End Using
        Catch
            Throw
        End Try

        Return Resultado
    End Function
#End Region

#End Region

End Class
