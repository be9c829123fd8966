' Checks the items of a quotation against the target prices (preço meta) now in force, and finds
' the cheapest supplier and the companies of a general quotation. The query and update methods
' both walk the rows from ConsultaPrecosMetaDataDeCotacao. For each row they choose a lookup by
' company and work or by state and country, then ask GerPrecoMeta for the matching target price.
' One method reports the matches as keys; the other rewrites the link rows in ItensCotPrecoMeta.
' The simulation method turns a list of simulation keys into company/quotation pairs and runs the
' query method once for each pair.
Imports UAU.Interfaces.Infra
Imports Talledex.UAU.Injector
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Infra.Repositorio
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra.Util
Imports Talledex.UAU.Interfaces
Imports Talledex.UAU.Utils.FileUtil
Imports Talledex.UAU.Utils.ExcelNet
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.UserSession.Fixed
Imports Talledex.UAU.Email
Imports Talledex.UAU.TeldeLin.FromCOntratos
Imports Talledex.UAU.Repositorio.Enumeradores
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.DocumentCreator
Imports DocumentFormat.OpenXml
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Dal.Interfaces
Imports CriptographyUAU

Partial Public Class GerCotacao
#Region "Cotação por Data de vigência, Data aprovação e Cotação de menor Preço"

    ''' <summary>
    ''' Returns comma-separated triples "Empresa|NumCot|Num_PrecoMeta", one for each row whose
    ''' lookup finds a target price. For example, two matches give "1|10|5,1|10|7", and no match
    ''' gives "".
    ''' </summary>
    Public Function ConsultaPrecosMetaVigentesDaCotacao(ByVal TipoCotacaoGeral As Boolean, ByVal NumCotacao As Integer, ByVal Empresa As Integer, ByVal NumCotacaoGeral As Integer) As String
        Dim Ret As String = ""
        Dim RetBuilder As String = ""
        Dim oCotacao As New Talledex.UAU.Repositorio.Cotacao
        Dim GerCotacao As New GerPrecoMeta
        Dim oPrecoMeta As New Talledex.UAU.Repositorio.PrecoMeta
        Try
            oCotacao = ConsultaPrecosMetaDataDeCotacao(TipoCotacaoGeral, NumCotacao, Empresa, NumCotacaoGeral, String.Empty)
            If Not IsNothing(oCotacao) AndAlso Not IsNothing(oCotacao.DefaultView) Then
                Do Until oCotacao.DefaultView.EOF
                    ' DBNull becomes -1 or "" so that the branch tests below can reject missing
                    ' lookup keys.
                    Dim PrecoMetaEmpresa As Integer = IIf(IsDBNull(oCotacao.GetColumn("Empresa_PrecoMeta")), -1, oCotacao.GetColumn("Empresa_PrecoMeta"))
                    Dim PrecoMetaObra As String = IIf(IsDBNull(oCotacao.GetColumn("Obra_PrecoMeta")), "", oCotacao.GetColumn("Obra_PrecoMeta"))
                    Dim PrecoMetaUF As String = IIf(IsDBNull(oCotacao.GetColumn("DescUf_PrecoMeta")), "", oCotacao.GetColumn("DescUf_PrecoMeta"))
                    Dim PrecoMetaPaís As String = IIf(IsDBNull(oCotacao.GetColumn("CodNacao_PrecoMeta")), "", oCotacao.GetColumn("CodNacao_PrecoMeta"))

                    ' Lookup type 1 searches by company and work and needs the TipoPM flag plus
                    ' both values. Otherwise type 0 searches by state and country when both are
                    ' filled. With neither, the row is skipped.
                    If (CBool(oCotacao.GetColumn("TipoPM_PrecoMeta")) And PrecoMetaEmpresa > -1 And PrecoMetaObra <> "") Then
                        oPrecoMeta = GerCotacao.ConsultaPrecoMetaPorTipoInsumoUnidade(1, oCotacao.GetColumn("Unid_PrecoMeta"), oCotacao.GetColumn("Insumo_PrecoMeta"), PrecoMetaEmpresa, PrecoMetaObra, "", "")
                    ElseIf (PrecoMetaUF <> "" And PrecoMetaPaís <> "") Then
                        oPrecoMeta = GerCotacao.ConsultaPrecoMetaPorTipoInsumoUnidade(0, oCotacao.GetColumn("Unid_PrecoMeta"), oCotacao.GetColumn("Insumo_PrecoMeta"), 0, "", PrecoMetaUF, PrecoMetaPaís)
                    Else
                        oPrecoMeta = Nothing
                    End If

                    ' Only rows whose lookup returned at least one record are added, and the
                    ' Num_PrecoMeta of the current (first) record is used.
                    If Not IsNothing(oPrecoMeta) AndAlso Not IsNothing(oPrecoMeta.DefaultView) AndAlso Not oPrecoMeta.DefaultView.EOF Then
                        RetBuilder = RetBuilder & oCotacao.GetColumn("Empresa_ItCotMeta") & "|" & oCotacao.GetColumn("NumCot_ItCotMeta") & "|" & oPrecoMeta.GetColumn("Num_PrecoMeta") & ","
                    End If
                    oCotacao.DefaultView.MoveNext()
                Loop
            End If
            If RetBuilder <> "" Then
                ' Drops the trailing comma left by the loop.
                RetBuilder = Mid(RetBuilder, 1, Len(RetBuilder) - 1)
            End If
            Ret = RetBuilder

        Catch ex As Exception
            Throw
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' For each row with a target price in force, loads the current link row by its three-part key.
    ''' If the price or the number differs, it replaces that link so it points at the new target
    ''' price. Returns a log text headed by a timestamp, or "" when nothing changed.
    ''' </summary>
    Public Function AtualizaPreçosMetaVigentesDaCotação(ByVal TipoCotacaoGeral As Boolean, ByVal NumCotacao As Integer, ByVal Empresa As Integer, ByVal NumCotacaoGeral As Integer) As String
        Dim Ret As String = ""
        Dim RetBuilder As String = ""
        Dim RetStr As String = ""
        Dim DataVigenciaAprovacao As Date = System.DateTime.Now
        Dim oCotacao As New Talledex.UAU.Repositorio.Cotacao
        Dim GerCotacao As New GerPrecoMeta
        Dim oPrecoMeta As New Talledex.UAU.Repositorio.PrecoMeta
        Dim oItensCotPrecoMeta As New Talledex.UAU.Repositorio.ItensCotPrecoMeta
        Dim oItensCotPrecoMeta_Int As New Talledex.UAU.Repositorio.ItensCotPrecoMetaInfo
        ' This single instance is reused across loop iterations. Its three key fields are
        ' overwritten before each Insert.
        Dim oItensCotPrecoMeta_NewInt As New Talledex.UAU.Repositorio.ItensCotPrecoMetaInfo

        Dim PrecoMetaEmpresa As Integer
        Dim PrecoMetaObra As String
        Dim PrecoMetaUF As String
        Dim PrecoMetaPais As String


        Try
            Dim PrecoMeta As Double
            Dim Atualizado As Boolean = False
            oCotacao = ConsultaPrecosMetaDataDeCotacao(TipoCotacaoGeral, NumCotacao, Empresa, NumCotacaoGeral, String.Empty)
            If Not IsNothing(oCotacao) AndAlso Not IsNothing(oCotacao.DefaultView) Then
                Do Until oCotacao.DefaultView.EOF
                    PrecoMetaEmpresa = IIf(IsDBNull(oCotacao.GetColumn("Empresa_PrecoMeta")), -1, oCotacao.GetColumn("Empresa_PrecoMeta"))
                    PrecoMetaObra = IIf(IsDBNull(oCotacao.GetColumn("Obra_PrecoMeta")), "", oCotacao.GetColumn("Obra_PrecoMeta"))
                    PrecoMetaUF = IIf(IsDBNull(oCotacao.GetColumn("DescUf_PrecoMeta")), "", oCotacao.GetColumn("DescUf_PrecoMeta"))
                    PrecoMetaPais = IIf(IsDBNull(oCotacao.GetColumn("CodNacao_PrecoMeta")), "", oCotacao.GetColumn("CodNacao_PrecoMeta"))

                    If (CBool(oCotacao.GetColumn("TipoPM_PrecoMeta")) And PrecoMetaEmpresa > -1 And PrecoMetaObra <> "") Then
                        oPrecoMeta = GerCotacao.ConsultaPrecoMetaPorTipoInsumoUnidade(1, oCotacao.GetColumn("Unid_PrecoMeta"), oCotacao.GetColumn("Insumo_PrecoMeta"), PrecoMetaEmpresa, PrecoMetaObra, "", "")
                    ElseIf (PrecoMetaUF <> "" And PrecoMetaPais <> "") Then
                        oPrecoMeta = GerCotacao.ConsultaPrecoMetaPorTipoInsumoUnidade(0, oCotacao.GetColumn("Unid_PrecoMeta"), oCotacao.GetColumn("Insumo_PrecoMeta"), 0, "", PrecoMetaUF, PrecoMetaPais)
                    Else
                        oPrecoMeta = Nothing
                    End If

                    ' A fresh repository is created for each row so that LoadByPrimaryKey does not
                    ' start from the previous row's data.
                    oItensCotPrecoMeta = New Talledex.UAU.Repositorio.ItensCotPrecoMeta

                    If Not IsNothing(oPrecoMeta) AndAlso Not IsNothing(oPrecoMeta.DefaultView) AndAlso Not oPrecoMeta.DefaultView.EOF Then
                        oItensCotPrecoMeta.LoadByPrimaryKey(oCotacao.GetColumn("Empresa_ItCotMeta"), oCotacao.GetColumn("NumCot_ItCotMeta"), oCotacao.GetColumn("NumPrecoMeta_ItCotMeta"))
                        oItensCotPrecoMeta_Int = oItensCotPrecoMeta.GetInfoData()

                        ' The price now linked to the item is taken from the row, to compare with
                        ' the price the lookup found.
                        PrecoMeta = oCotacao.GetColumn("PrecoMeta_PrecoMeta")
                        oItensCotPrecoMeta_NewInt.Empresa_ItCotMeta = oItensCotPrecoMeta_Int.Empresa_ItCotMeta
                        oItensCotPrecoMeta_NewInt.NumCot_ItCotMeta = oItensCotPrecoMeta_Int.NumCot_ItCotMeta
                        oItensCotPrecoMeta_NewInt.NumPrecoMeta_ItCotMeta = oPrecoMeta.GetColumn("Num_PrecoMeta")

                        ' A link is replaced when the price changed or when a different target
                        ' price record is now in force. For example, a link to record 5 at 10.00
                        ' with the lookup returning record 7 at 10.00 is still replaced. The
                        ' number is part of the key used by LoadByPrimaryKey, so the change is
                        ' made as a delete followed by an insert.
                        If PrecoMeta <> oPrecoMeta.GetColumn("PrecoMeta_PrecoMeta") Or oCotacao.GetColumn("NumPrecoMeta_ItCotMeta") <> oPrecoMeta.GetColumn("Num_PrecoMeta") Then

                            Atualizado = True
                            oItensCotPrecoMeta.Delete(oItensCotPrecoMeta_Int)
                            oItensCotPrecoMeta.Insert(oItensCotPrecoMeta_NewInt)

                            ' Adds one bracketed line for each replaced link, with the old and new
                            ' prices in "Standard" numeric format; {0} ends the line with a
                            ' newline.
                            RetStr = RetStr & String.Format("[Empresa {1}| Cotação {2}| Código Insumo {3}| UN {4}| Preço Meta {5}| Novo preço meta {6}]{0}", Environment.NewLine, oItensCotPrecoMeta_NewInt.Empresa_ItCotMeta, oItensCotPrecoMeta_NewInt.NumCot_ItCotMeta, oPrecoMeta.GetColumn("Insumo_PrecoMeta"), oPrecoMeta.GetColumn("Unid_PrecoMeta"), Format(PrecoMeta, "Standard"), Format(oPrecoMeta.GetColumn("PrecoMeta_PrecoMeta"), "Standard"))
                        End If

                    End If
                    oCotacao.DefaultView.MoveNext()
                Loop
                ' The timestamped header and the item lines are added only if at least one link
                ' was replaced.
                If Atualizado Then
                    RetBuilder += String.Format("[{0}]{1} Preço meta por Data de aprovação atualizado {1} Itens preço metas anteriores:{1} {2}", DataVigenciaAprovacao.ToString(), Environment.NewLine, RetStr)
                End If
            End If

            Ret = RetBuilder

        Catch ex As Exception
            Throw
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' listaSimulacoes is a comma-separated key list. fn_ListChaveAprovacao splits it, and GROUP BY
    ''' reduces it to distinct company/quotation pairs. Each pair is queried as a plain quotation
    ''' (TipoCotacaoGeral False, general number -1). The results are joined into one comma-separated
    ''' triple string.
    ''' </summary>
    Public Function ConsultaPrecosMetaVigentesDasSimulacoes(ByVal listaSimulacoes As String) As String
        Dim Ret As String = ""
        Dim RetBuilder As String = ""
        Dim RetTemp As String = ""
        Dim records As Recordset = New Recordset()
        Dim Simulcao As New Repositorio.Simulacoes
        Dim QueryListaSimulcacao As Object = String.Empty
        Try
            ' Single quotes in the list are doubled before it is placed inside the SQL literal.
            ' String.Format has no placeholders here, so it only returns the concatenated text.
            QueryListaSimulcacao = QueryListaSimulcacao + String.Format("SELECT Empresa AS Empresa , CodChave1 AS Cotacao FROM fn_ListChaveAprovacao('" + Replace(listaSimulacoes, "'", "''") + "', ',' )AS Simulacoes GROUP BY Empresa,CodChave1")
            records = Simulcao.LoadSqlRecordset(QueryListaSimulcacao, Nothing, CommandTypeEnum.adCmdText)
            Do Until records.EOF
                ' Null company or quotation values become 0 rather than raising on conversion.
                Dim Empresa As Short = If(IsDBNull(records.Fields("Empresa").Value), 0S, Convert.ToInt16(records.Fields("Empresa").Value))
                Dim NumCotacao As Integer = If(IsDBNull(records.Fields("Cotacao").Value), 0, Convert.ToInt32(records.Fields("Cotacao").Value))

                RetTemp = ConsultaPrecosMetaVigentesDaCotacao(0, NumCotacao, Empresa, -1)

                ' Empty results are skipped so the joined string gets no empty entries.
                If RetTemp <> "" Then
                    RetBuilder = RetBuilder & RetTemp & ","
                End If
                records.MoveNext()
            Loop
            If RetBuilder <> "" Then
                RetBuilder = Mid(RetBuilder, 1, Len(RetBuilder) - 1)
            End If
            Ret = RetBuilder

        Catch ex As Exception
            Throw
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' Consulta menor preço do item de cotação entre os fornecedores
    ''' </summary>
    ''' <param name="condPagamento">Referente à condição de pagamento do item de cotação</param>
    Public Function ConsultarMenorPrecoFornecedor(ByVal empresa As String, ByVal insumo As String, ByVal condPagamento As Integer, ByVal cotacaoGeral As Boolean, ByVal numCotacao As Integer) As ItensCotacao
        ' Builds a TOP 1 query that groups the item's prices by supplier, takes each supplier's
        ' MAX price, and orders by that price ascending. The result is the supplier whose highest
        ' price is lowest. For example, supplier A with 8 and 12 scores 12 and B with 10 scores
        ' 10, so B is returned. Only prices above 0 count, and only those for the given payment
        ' condition, quotation and, optionally, company.
        Dim oItensCotacao As New ItensCotacao
        Dim oCotacao As New Cotacao
        Try
            With oItensCotacao
                .Query.Top = 1

                .Query.AddResultColumn("CodIns_item", "Insumo")
                .Query.AddResultColumn("Cod_pes", "CodFornecedor")
                ' Shows the trade name when it is not empty, otherwise the person's name.
                .Query.AddResultExpression(
                    "CASE COALESCE(Pessoas.NomeFant_Pes ,'') " & _
                    "WHEN '' THEN Pessoas.nome_pes " & _
                    "ELSE Pessoas.NomeFant_Pes " & _
                    "END", "Fornecedor")
                .Query.AddResultExpression("MAX(ItensCotacao.Preco_item)", "Preco")

                .Joins.Add("Cotacao", DAL.JoinParameter.enumJoinType.Normal)
                .Joins("Cotacao").Empresa_item.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").NumCot_item.JoinColumn = "Num_cot"


                .Joins.Add("InsumosGeral", DAL.JoinParameter.enumJoinType.Normal)
                .Joins("InsumosGeral").CodIns_item.JoinColumn = "Cod_ins"

                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.Normal)
                .Joins("Pessoas").CodForn_item.JoinColumn = "Cod_pes"

                ' The item code is written straight into the SQL as a quoted literal, with single
                ' quotes doubled, because UseParameter is False.
                .Where.CodIns_item.Value = String.Format("'{0}'", Replace(insumo, "'", "''"))
                .Where.CodIns_item.UseParameter = False
                .Where.CondPag_item.Value = condPagamento
                .Where.CondPag_item.UseParameter = False
                ' An empty company string leaves the company filter out, so every company is
                ' included.
                If empresa <> "" Then
                    .Where.Empresa_item.Value = empresa
                    .Where.Empresa_item.UseParameter = True
                End If
                .Where.Preco_item.Operator = WhereParameter.Operand.Greater
                .Where.Preco_item.Value = 0
                .Where.Preco_item.UseParameter = False
                ' Filters on NumCotG_cot for a general quotation and Num_cot otherwise. TearOff
                ' builds this condition from a separate Cotacao object, and AddWhereParemeter
                ' attaches it to the item query, which joins Cotacao.
                Dim whereNumCotacao As WhereParameter = IIf(cotacaoGeral, oCotacao.Where.TearOff.NumCotG_cot, oCotacao.Where.TearOff.Num_cot)
                whereNumCotacao.UseParameter = False
                whereNumCotacao.Operator = WhereParameter.Operand.Equal
                whereNumCotacao.Value = numCotacao
                .Query.AddWhereParemeter(whereNumCotacao)


                ' The grouping includes both name columns so the CASE expression over them is
                ' valid next to MAX.
                .Query.AddGroupBy("CodIns_item")
                .Query.AddGroupBy("Cod_pes")
                .Query.AddGroupBy("Nome_pes")
                .Query.AddGroupBy("NomeFant_Pes")

                ' ORDER BY is added after the generated SQL and uses the alias Preco of the MAX
                ' expression.
                .loadDefaultView(.Query.GenerateSQL("AND") & vbCrLf & "ORDER BY Preco")
            End With
            Return oItensCotacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o campo Empresa_cot de Cotação de acordo com o campo NumCotGeral_cot
    ''' </summary>
    Public Function ConsultarEmpresasPorCotacaoGeral(ByVal codigoCotacaoGeral As Integer) As String
        ' Returns the Empresa_cot values of every quotation with this general quotation number,
        ' joined by commas, for example "1,3". It returns "" when there are none. Repeated
        ' companies are not removed.
        Dim oCotacao As New Cotacao
        Try
            With oCotacao
                .Query.AddResultColumn("Empresa_cot")
                .Where.NumCotG_cot.Value = codigoCotacaoGeral
                .Query.Load("AND")

                Dim itensEmpresas As String = ""
                With oCotacao
                    Do While Not .DefaultView.EOF
                        If itensEmpresas <> "" Then
                            ' Adds a comma only from the second value on, so the list has no
                            ' leading separator.
                            itensEmpresas = itensEmpresas & "," & CType(oCotacao.Empresa_cot, Integer)
                        Else
                            itensEmpresas = CType(oCotacao.Empresa_cot, Integer)
                        End If
                        .DefaultView.MoveNext()
                    Loop
                End With
                Return itensEmpresas
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

End Class
