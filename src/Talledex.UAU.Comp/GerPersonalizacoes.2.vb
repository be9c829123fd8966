' Business rules for sale proposals, reserved units and per-user field permissions, run through
' the repository classes and raw SQL against the same database.
' AlterarStatusUnidadePropostaExpirada runs three passes in a fixed order. It closes proposals
' whose units are already in status 1, 4 or 5, repairs reserved units through VoltarStatusUnidade,
' and then recomputes each remaining unit's status from proposal expiry and reservations. The
' permission functions all read the union of user-level rows (UsrCampoPermPrdSrv) and group-level
' rows (GrpUsrCampoPermPrdSrv). MontarMensagemRestricaoCamposProdutoGeral uses
' RetornaDescricaoCampoTabelaBD to label each field from SQL Server column metadata.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text

Partial Public Class GerPersonalizacoes

#Region "Métodos Privados"

    ''' <summary>
    ''' Returns, without running it, SQL for the items of open proposals (Status_pven = 1) whose
    ''' unit has a reservation in status 1 or 5. The unit's Vendido_unid must be outside 1, 4 and 5
    ''' and also differ from 2, the status the derived StatusCorreto_rsv column assigns to a
    ''' reserved unit.
    ''' </summary>
    Private Function ConsultarUnidadesDePropostaComStatusErrado() As String
        Try
            Return "
SELECT PropostaItens.NumProp_pit, PropostaItens.Empresa_pit, PropostaItens.Prod_pit, PropostaItens.NumPer_pit, UnidadePer.Vendido_unid
FROM PropostaItens
INNER JOIN PropostaVenda 
   ON  PropostaItens.NumProp_pit = PropostaVenda.NumProp_pven
INNER JOIN UnidadePer 
   ON  PropostaItens.Empresa_pit = UnidadePer.Empresa_unid
   AND PropostaItens.Prod_pit    = UnidadePer.Prod_unid
   AND PropostaItens.NumPer_pit  = UnidadePer.NumPer_unid
LEFT JOIN  (SELECT *, 2 AS StatusCorreto_rsv FROM Reserva) AS Reserva
   ON  Reserva.Empresa_rsv = PropostaItens.Empresa_pit
   AND Reserva.NumProd_rsv = PropostaItens.Prod_pit   
   AND Reserva.NumPer_rsv  = PropostaItens.NumPer_pit 
WHERE  PropostaVenda.Status_pven = 1
   AND Reserva.Status_rsv IN (1, 5) 
   AND UnidadePer.Vendido_unid NOT IN (1, 4, 5)
   AND UnidadePer.Vendido_unid <> ISNULL(Reserva.StatusCorreto_rsv, 3)"
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Reconciles proposals and unit statuses against DataServidor, the reference time used for
    ''' proposal expiry. Each status change is passed on with UsrLogin and MotivoStatus.
    ''' </summary>
    Public Sub AlterarStatusUnidadePropostaExpirada(DataServidor As Date, UsrLogin As String, MotivoStatus As GerVenda.EnumMensagemStatusUnidade)
        Try
            Dim strSql As New StringBuilder
            Dim repoUnidadePer As New UnidadePer
            Dim repoPropostaVenda As New PropostaVenda
            Dim repoPropostaItens As New PropostaItens

            Dim rs As UAUADODB.Recordset = New UAUADODB.RecordsetClass

            ' First pass: open proposals (1) that include any unit already in status 1, 4 or 5 are
            ' set to 4. Both later passes only look at Status_pven = 1, so these proposals drop
            ' out of them.
            strSql.Append("UPDATE " & repoPropostaVenda.QuerySource)
            strSql.Append(" Set Status_pven = 4")
            strSql.Append(" FROM " & repoPropostaVenda.QuerySource)
            strSql.Append(" INNER JOIN " & repoPropostaItens.QuerySource)
            strSql.Append("   On NumProp_pit = NumProp_pven")
            strSql.Append(" INNER JOIN " & repoUnidadePer.QuerySource)
            strSql.Append("   On Empresa_unid = Empresa_pit")
            strSql.Append("   And Prod_unid = Prod_pit")
            strSql.Append("   And NumPer_unid = NumPer_pit")
            strSql.Append(" WHERE Status_pven = 1")
            strSql.Append("   And Vendido_unid In (1, 4, 5) ")

            repoUnidadePer.ExecuteSql(strSql.ToString())

            ' Second pass: each item returned by the mismatch query is handed to
            ' VoltarStatusUnidade with its company, product and unit keys, walking the
            ' repository's default view until EOF.
            repoPropostaItens.LoadFromSqlRepository(ConsultarUnidadesDePropostaComStatusErrado)
            While Not repoPropostaItens.DefaultView.EOF
                VoltarStatusUnidade(repoPropostaItens.Empresa_pit, repoPropostaItens.Prod_pit, repoPropostaItens.NumPer_pit, UsrLogin, DataServidor, False, True, MotivoStatus)
                repoPropostaItens.DefaultView.MoveNext()
            End While

            repoUnidadePer = New UnidadePer()

            strSql = New StringBuilder
            ' Third pass: for every unit still tied to an open proposal and not in status 1, 4 or
            ' 5, computes NovoStatus. The result is 3 while any open proposal for that unit has
            ' DataCad_pven plus Periodo_pven minutes later than DataServidor. Otherwise it is 2
            ' when a reservation exists, else 0.
            strSql.Append("SELECT * FROM (")
            strSql.Append("    SELECT Empresa_unid, Prod_unid, NumPer_unid, Vendido_unid, ")
            strSql.Append("        CASE WHEN")
            strSql.Append("            EXISTS (")
            strSql.Append("                SELECT Empresa_pit, Prod_pit, NumPer_pit")
            strSql.Append("                FROM " & repoPropostaVenda.QuerySource)
            strSql.Append("                INNER JOIN " & repoPropostaItens.QuerySource & " As PropostaItensSub")
            strSql.Append("                    ON NumProp_pven = PropostaItensSub.NumProp_pit")
            strSql.Append("                WHERE PropostaItensSub.Empresa_pit = " & repoUnidadePer.QuerySource & ".Empresa_unid")
            strSql.Append("                    AND PropostaItensSub.Prod_pit = " & repoUnidadePer.QuerySource & ".Prod_unid")
            strSql.Append("                    AND PropostaItensSub.NumPer_pit = " & repoUnidadePer.QuerySource & ".NumPer_unid")
            strSql.Append("                    AND Status_pven = " & 1)
            ' Example: DataCad_pven 10:00 with Periodo_pven 30 gives 10:30. With DataServidor
            ' 10:20 the proposal still holds the unit (3). With 10:40 it has expired and the unit
            ' falls through to the reservation test.
            strSql.Append("                    AND (DATEADD(mi, " & repoPropostaVenda.QuerySource & ".Periodo_pven, " & repoPropostaVenda.QuerySource & ".DataCad_pven) > '")
            ' The server time is embedded as a month-first literal with seconds, so the comparison
            ' with the DATEADD result keeps minute and second precision.
            strSql.Append("                            " & DataServidor.ToString("MM/dd/yyyy HH:mm:ss") & "') ")
            strSql.Append("                ) ")
            strSql.Append("            THEN " & 3)
            ' A unit whose proposal expired goes back to reserved (2), not available, while it
            ' still holds a reservation in status 1 or 5.
            strSql.Append("            ELSE CASE WHEN EXISTS (SELECT 1 FROM Reserva")
            strSql.Append("                WHERE Reserva.Empresa_rsv = " & repoUnidadePer.QuerySource & ".Empresa_unid")
            strSql.Append("                    AND Reserva.NumProd_rsv = " & repoUnidadePer.QuerySource & ".Prod_unid")
            strSql.Append("                    AND Reserva.NumPer_rsv = " & repoUnidadePer.QuerySource & ".NumPer_unid")
            strSql.Append("                    AND Reserva.Status_rsv IN (1, 5)) THEN " & 2 & " ELSE " & 0 & " END")
            strSql.Append("        END AS NovoStatus ")
            strSql.Append("    FROM " & repoUnidadePer.QuerySource)
            strSql.Append("    INNER JOIN " & repoPropostaItens.QuerySource)
            strSql.Append("        ON Empresa_unid = Empresa_pit")
            strSql.Append("        AND Prod_unid = Prod_pit")
            strSql.Append("        AND NumPer_unid = NumPer_pit")
            strSql.Append("    INNER JOIN " & repoPropostaVenda.QuerySource)
            strSql.Append("        ON NumProp_pit = NumProp_pven")
            strSql.Append("    WHERE Status_pven = " & 1)
            strSql.Append("        AND Vendido_unid NOT IN (1, 4, 5) ")
            strSql.Append(") AS NovoStatusSub ")
            ' Only units whose computed status differs from the stored Vendido_unid are returned,
            ' so units already in the right state are not rewritten.
            strSql.Append("WHERE NovoStatusSub.NovoStatus <> NovoStatusSub.Vendido_unid ")

            rs = repoUnidadePer.LoadSqlRecordset(strSql.ToString())

            While Not rs.EOF
                ' Units for which EraUnidadeDacao is true receive EnumStatusUnidade.Dacao instead
                ' of the computed NovoStatus. The remaining arguments are the unit keys, the
                ' login, True and the reason.
                AlterarStatusUnidade(IIf(EraUnidadeDacao(CShort(rs.Fields("Empresa_unid").Value), CInt(rs.Fields("Prod_unid").Value), CInt(rs.Fields("NumPer_unid").Value)), EnumStatusUnidade.Dacao, rs.Fields("NovoStatus").Value), rs.Fields("Empresa_unid").Value, rs.Fields("Prod_unid").Value, rs.Fields("NumPer_unid").Value, UsrLogin, True, MotivoStatus)
                rs.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the ObraBlocoEtapa rows that the given unit belongs to, joining on company, work and
    ''' block/stage number. The repository is returned loaded; it is empty when no unit matches.
    ''' </summary>
    Public Function ConsultarDadosEntregaPersonalizacao(ByVal shEmpresa As Short, intNumProd As Integer, ByVal shNumPer As Integer) As Repositorio.ObraBlocoEtapa
        Dim repoObraBlocoEtapa As New Repositorio.ObraBlocoEtapa
        Try
            Dim repoUnidadePer As New Repositorio.UnidadePer

            repoObraBlocoEtapa.Joins.Add("UnidadePer", JoinParameter.enumJoinType.InnerJoin)
            repoObraBlocoEtapa.Joins("UnidadePer").Empresa_obe.JoinColumn = "Empresa_unid"
            repoObraBlocoEtapa.Joins("UnidadePer").Obra_obe.JoinColumn = "Obra_unid"
            repoObraBlocoEtapa.Joins("UnidadePer").Num_obe.JoinColumn = "NumObe_unid"

            ' The filter parameters are built on UnidadePer's Where objects because they name unit
            ' columns. They are then added to the ObraBlocoEtapa query and combined with AND by
            ' Load.
            repoUnidadePer.Where.Empresa_unid.Value = shEmpresa
            repoObraBlocoEtapa.Query.AddWhereParemeter(repoUnidadePer.Where.Empresa_unid)
            repoUnidadePer.Where.Prod_unid.Value = intNumProd
            repoObraBlocoEtapa.Query.AddWhereParemeter(repoUnidadePer.Where.Prod_unid)
            repoUnidadePer.Where.NumPer_unid.Value = shNumPer
            repoObraBlocoEtapa.Query.AddWhereParemeter(repoUnidadePer.Where.NumPer_unid)
            repoObraBlocoEtapa.Query.Load("AND")

            Return repoObraBlocoEtapa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the base price for a unit, rounded to two decimals, or 0 when no price row is found.
    ''' A dblPorcPr other than the -1 default returns that percentage of the price instead.
    ''' </summary>
    Public Function MenorPrecoPerson(EnumTipoContrUnid As EnumTipoContratoUnidade, intProduto As Integer, strCodCategPreco As String, shNumPerson As Integer, shEmpresa As Short, dtInicio As Date, Optional dblPorcPr As Double = -1) As Double
        Try
            MenorPrecoPerson = 0
            Select Case EnumTipoContrUnid
                ' Sale, co-owner and resale contracts take the price stored on the unit itself; a
                ' null ValPreco_unid counts as 0.
                Case EnumTipoContratoUnidade.Venda, EnumTipoContratoUnidade.CoOwner, EnumTipoContratoUnidade.Revenda
                    With New Repositorio.UnidadePer()
                        .Query.AddResultExpression("isnull(ValPreco_unid,0)", "Valor")

                        .Where.Prod_unid.Value = intProduto
                        .Where.NumPer_unid.Value = shNumPerson
                        .Where.Empresa_unid.Value = shEmpresa
                        .Query.Load("AND")

                        If (Not .DefaultView.EOF) Then
                            If (dblPorcPr = -1) Then
                                ' Math.Round with two digits uses the .NET default midpoint rule,
                                ' rounding to even. For example, 1234.565 stored exactly would
                                ' become 1234.56.
                                MenorPrecoPerson = Math.Round(.DefaultView.Fields("Valor").Value, 2)
                            Else
                                ' Example: a price of 250000 with dblPorcPr 10 returns 250000 *
                                ' 0.1 = 25000.00.
                                MenorPrecoPerson = Math.Round(.DefaultView.Fields("Valor").Value * (dblPorcPr / 100), 2)
                            End If
                        End If
                    End With
                ' Every other contract type takes the price from the product's price category
                ' strCodCategPreco, using the entry in force on dtInicio.
                Case Else
                    With New Repositorio.CategoriasPrecoProd()
                        Dim rs As New UAUADODB.Recordset
                        .Query.AddResultColumn("Valor_cpp", "Valor")

                        .Where.NumProd_cpp.Value = intProduto
                        .Where.Codigo_cpp.Value = strCodCategPreco
                        .Where.Empresa_cpp.Value = shEmpresa

                        Dim strSql As String

                        ' The EXISTS/HAVING pair keeps only the row whose Data_cpp equals the
                        ' latest Data_cpp on or before dtInicio for that product, category and
                        ' company. Example: entries dated 01/01 and 06/01 with dtInicio 03/15
                        ' select the 01/01 row. Single quotes in the category code are doubled
                        ' before being embedded.
                        strSql = "SELECT Valor_cpp AS Valor FROM CategoriasPrecoProd " &
                                                " WHERE NumProd_cpp = " & intProduto.ToString &
                                                " AND Codigo_cpp = '" & Replace(strCodCategPreco, "'", "''") & "'" &
                                                " AND Empresa_cpp = " & shEmpresa.ToString &
                                                " AND EXISTS (SELECT Codigo_cpp FROM " & "CategoriasPrecoProd AS CatPre " &
                                                        " WHERE CatPre.NumProd_cpp = " & intProduto.ToString &
                                                            " AND CatPre.Data_cpp <= '" & dtInicio.ToString("MM/dd/yyyy") & "'" &
                                                            " AND CatPre.Codigo_cpp = '" & Replace(strCodCategPreco, "'", "''") & "'" &
                                                            " AND CatPre.Empresa_cpp = " & shEmpresa.ToString &
                                                        " GROUP BY Codigo_cpp " &
                                                        " HAVING Max(Data_cpp) = " & "CategoriasPrecoProd.Data_cpp)"
                        rs = .LoadSqlRecordset(strSql)

                        ' If several rows share the winning date, the first row returned is used.
                        If (Not rs.EOF) Then
                            If (dblPorcPr = -1) Then
                                MenorPrecoPerson = Math.Round(rs.Fields("Valor").Value, 2)
                            Else
                                MenorPrecoPerson = Math.Round(rs.Fields("Valor").Value * (dblPorcPr / 100), 2)
                            End If
                        End If
                    End With
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the login has any user-level permission row or the group has any group-level row.
    ''' The UNION ALL lets a match in either table count, and quotes in both inputs are doubled.
    ''' </summary>
    Public Function VerificarUsuarioTemRestricoesCampoProduto(ByVal loginUsuario As String, ByVal grupoUsuario As String) As Boolean
        Try
            Dim strSql = New StringBuilder
            Dim repoUsuarios As New Repositorio.Usuarios

            strSql.AppendLine("SELECT * FROM ( ")
            strSql.AppendLine("           SELECT Usuario_ucp ")
            strSql.AppendLine("           FROM   UsrCampoPermPrdSrv ")
            strSql.AppendLine("           WHERE  Usuario_ucp       = '" & Replace(loginUsuario, "'", "''") & "' ")
            strSql.AppendLine("           UNION ALL ")
            strSql.AppendLine("           SELECT CodGrupo_gucp ")
            strSql.AppendLine("           FROM   GrpUsrCampoPermPrdSrv ")
            strSql.AppendLine("           WHERE  CodGrupo_gucp     = '" & Replace(grupoUsuario, "'", "''") & "' ")
            strSql.AppendLine("       ) AS Registros  ")
            repoUsuarios.loadDefaultView(strSql.ToString())

            If (repoUsuarios.RowCount > 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the user or the group holds a permission row for the given company, product and
    ''' table. When nomeCampoTabela is empty or Nothing, any field of that table matches; otherwise
    ''' only that field does.
    ''' </summary>
    Public Function VerificaUsuarioPodeAlterarCampoProduto(ByVal loginUsuario As String, ByVal grupoUsuario As String, ByVal codigoEmpresa As Integer, ByVal codigoProduto As Integer, ByVal nomeTabela As String, Optional ByVal nomeCampoTabela As String = "") As Boolean
        Try
            Dim strSql = New StringBuilder
            Dim repoUsuarios As New Repositorio.Usuarios

            ' The union's column names come from its first SELECT. That is why the outer filter
            ' uses the _ucp names for the group rows as well.
            strSql.AppendLine(" SELECT * FROM(")
            strSql.AppendLine(" SELECT ucp.Campo_ucp,")
            strSql.AppendLine("         ucp.Tabela_ucp,")
            strSql.AppendLine("         ucp.Empresa_ucp,")
            strSql.AppendLine("         ucp.Prod_ucp")
            strSql.AppendLine("  FROM   UsrCampoPermPrdSrv AS ucp")
            strSql.AppendLine("  WHERE  ucp.Usuario_ucp = '" + Replace(loginUsuario, "'", "''") + "'")
            strSql.AppendLine(" Union All")
            strSql.AppendLine("  SELECT gucpps.Campo_gucp,")
            strSql.AppendLine("         gucpps.Tabela_gucp,")
            strSql.AppendLine("         gucpps.Empresa_gucp,")
            strSql.AppendLine("         gucpps.Prod_gucp")
            strSql.AppendLine("  FROM   GrpUsrCampoPermPrdSrv AS gucpps")
            strSql.AppendLine("  WHERE  gucpps.CodGrupo_gucp = '" + Replace(grupoUsuario, "'", "''") + "'")
            strSql.AppendLine("  ) campos")
            strSql.AppendLine("  WHERE campos.Empresa_ucp = " & codigoEmpresa)
            strSql.AppendLine("  AND campos.Prod_ucp = " & codigoProduto)
            strSql.AppendLine("  AND campos.Tabela_ucp = '" + Replace(nomeTabela, "'", "''") + "'")
            If Not String.IsNullOrEmpty(nomeCampoTabela) Then
                strSql.AppendLine("  AND campos.Campo_ucp = '" + Replace(nomeCampoTabela, "'", "''") + "'")
            End If

            repoUsuarios.loadDefaultView(strSql.ToString())

            If (repoUsuarios.RowCount > 0) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a readable text listing every field the user or group may change, grouped under a
    ''' company/product header. Lines are separated by CR LF.
    ''' </summary>
    Public Function MontarMensagemRestricaoCamposProdutoGeral(ByVal loginUsuario As String, ByVal grupoUsuario As String) As String
        Try
            Dim strSql = New StringBuilder
            Dim repoUsuarios As New Repositorio.Usuarios
            Dim descricaoMsg As String = ""
            Dim auxEmpresaProduto As String = ""

            strSql.AppendLine("SELECT registros.*, ps.Descricao_psc, e.Desc_emp ")
            strSql.AppendLine("FROM   ( ")
            strSql.AppendLine("           SELECT Tabela_ucp,Empresa_ucp,Prod_ucp,Campo_ucp ")
            strSql.AppendLine("           FROM   UsrCampoPermPrdSrv ")
            strSql.AppendLine("           WHERE  Usuario_ucp       = '" + Replace(loginUsuario, "'", "''") + "'")
            strSql.AppendLine("           UNION ALL ")
            strSql.AppendLine("           SELECT Tabela_gucp,Empresa_gucp,Prod_gucp,Campo_gucp ")
            strSql.AppendLine("           FROM   GrpUsrCampoPermPrdSrv ")
            strSql.AppendLine("           WHERE  CodGrupo_gucp     = '" + Replace(grupoUsuario, "'", "''") + "' ")
            strSql.AppendLine("       ) AS Registros ")
            ' The inner joins drop permission rows whose product or company has no matching PrdSrv
            ' or Empresas record. The ORDER BY keeps each company/product pair contiguous, which
            ' the header logic below depends on.
            strSql.AppendLine("INNER JOIN PrdSrv ps ON  Registros.Prod_ucp = ps.NumProd_psc ")
            strSql.AppendLine("INNER JOIN Empresas e ON Registros.Empresa_ucp = e.Codigo_emp ")
            strSql.AppendLine("ORDER BY Empresa_ucp,Prod_ucp ")
            repoUsuarios.loadDefaultView(strSql.ToString())

            ' With no permission rows, only these two header lines are returned.
            descricaoMsg = "Usuário : " + loginUsuario + Chr(13) + Chr(10) & "Você possui permissão para alterar os seguintes campos: " + Chr(13) + Chr(10)

            While (Not repoUsuarios.DefaultView.EOF)
                ' A header is written whenever the "company-product" key, for example "1-25",
                ' differs from the previous row's key. Unsorted input would repeat headers.
                If ((auxEmpresaProduto) <> (repoUsuarios.GetColumn("Empresa_ucp") & "-" & repoUsuarios.GetColumn("Prod_ucp"))) Then
                    auxEmpresaProduto = (repoUsuarios.GetColumn("Empresa_ucp") & "-" & repoUsuarios.GetColumn("Prod_ucp"))
                    descricaoMsg = descricaoMsg + Chr(13) + Chr(10) & "Empresa: " & repoUsuarios.GetColumn("Empresa_ucp") & " - " & repoUsuarios.GetColumn("Desc_emp") & ", Produto : " & repoUsuarios.GetColumn("Prod_ucp") & " - " & repoUsuarios.GetColumn("Descricao_psc") & ":" + Chr(13) + Chr(10)
                End If
                ' Each field line costs one extra metadata query through
                ' RetornaDescricaoCampoTabelaBD. A field without a description ends in " - "
                ' followed by nothing.
                descricaoMsg = descricaoMsg & "    " & repoUsuarios.GetColumn("Campo_ucp") & " - " & RetornaDescricaoCampoTabelaBD(repoUsuarios.GetColumn("Tabela_ucp"), repoUsuarios.GetColumn("Campo_ucp")) & Chr(13) + Chr(10)
                repoUsuarios.MoveNext()
            End While

            Return descricaoMsg
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up the description stored as a SQL Server extended property on a column (class = 1),
    ''' matching by table and column name. An empty string is returned when none exists.
    ''' </summary>
    Public Function RetornaDescricaoCampoTabelaBD(ByVal nomeTabela As String, ByVal nomeCampoTabela As String) As String
        Try
            Dim strSql = New StringBuilder
            Dim repoUsuarios As New Repositorio.Usuarios

            strSql.AppendLine(" SELECT t.name AS Tabela, c.name AS Coluna, value AS DescricaoColuna ")
            strSql.AppendLine(" FROM sys.extended_properties AS ep ")
            strSql.AppendLine("    INNER JOIN sys.tables AS t ON ep.major_id = t.object_id  ")
            strSql.AppendLine("    INNER JOIN sys.columns AS c ON ep.major_id = c.object_id AND ep.minor_id = c.column_id ")
            ' No property name is filtered. If the column carries more than one extended property,
            ' the value of whichever row comes first is returned.
            strSql.AppendLine(" WHERE class = 1 AND t.name = '" + Replace(nomeTabela, "'", "''") + "' AND c.name = '" + Replace(nomeCampoTabela, "'", "''") + "'")
            repoUsuarios.loadDefaultView(strSql.ToString())

            If (repoUsuarios.RowCount > 0) Then
                Return repoUsuarios.GetColumn("DescricaoColuna")
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
