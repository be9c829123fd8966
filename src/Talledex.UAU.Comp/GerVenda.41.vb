' Builds and runs SQL for receivables-assignment contracts (query, header insert, bulk insert of
' related rows), links an intermediation sale to a launch sale with internal comments, keeps a
' grouped-boleto configuration in memory, and returns SQL text for the monetary update report.
' Queries are assembled as strings, with each text value wrapped in quotes whose inner single
' quotes are doubled. The comment routines insert a comment through GerAnexo, then run the update
' SQL that AtualizarAnexosComentAutomatico returns against both Vendas and VendasRecebidas. The
' configuration methods share the ConfiguracaoGerarBoletoAgrupado field: InserirConfiguracao...
' sets it, the two Buscar... methods read it, and Limpar... resets it to Nothing. The
' SQL_RelAtualizacao_* functions only return text, and the caller runs it.
Imports System.Text
Imports Talledex.UAU.DAL.UAUADODBUtil

Partial Public Class GerVenda

#Region "Cessão de Recebíveis - Api Agendador"
#Region "Métodos Públicos"

#Region "Consulta Venda Carteira Prepadado"

    ''' <summary>
    ''' Loads contracts from a derived table that groups VendaCarteira with its linked receivable
    ''' rows, so each contract gets one row carrying a net principal. Filters are added only for the
    ''' arguments supplied. tipoRegistro is 0 for rows with a history id and 1 otherwise.
    ''' </summary>
    Public Function ConsultaVendaCarteira(ByVal dataContrato As String, ByVal nomeContrato As String, ByVal comprador As Integer, ByVal chaveVenda As String, ByVal mostrahistorico As Boolean) As Repositorio.VendaCarteira
        Dim sql As New StringBuilder
        Dim entity As New Repositorio.VendaCarteira
        Dim rs As New UAUADODB.Recordset
        ' Holds the keyword for the next filter. The first filter added writes WHERE and every
        ' later one writes AND. Example: empty dataContrato, nomeContrato "C1" and comprador 5
        ' give " WHERE NumeroContrato_vc = 'C1' " followed by " AND CompradorCarteira_vc = 5 ".
        Dim where = "WHERE"
        Try

            sql.AppendLine(" SELECT CASE ")
            sql.AppendLine("         WHEN IdHistorico_vc IS NOT NULL THEN 0 ")
            sql.AppendLine("         ELSE 1 ")
            sql.AppendLine("        END AS tipoRegistro, ")
            sql.AppendLine("        vc.Id_vc AS Identificador, ")
            sql.AppendLine("        vc.Empresa_vc AS empresaContrato, ")
            sql.AppendLine("        vc.NumeroContrato_vc AS contrato, ")
            sql.AppendLine("        vc.Descricao_vc AS descricaoContrato, ")
            sql.AppendLine("        vc.Valor_vc AS valorContrato, ")
            ' A contract with no joined receivable rows sums to NULL, and COALESCE reports that as
            ' 0.
            sql.AppendLine("        COALESCE(valorPrincipalContrato, 0) AS valorPrincipalContrato, ")
            sql.AppendLine("        vc.DataContrato_vc AS dataContrato, ")
            sql.AppendLine("        vc.DataAprov_vc AS dataAprovacaoContrato, ")
            sql.AppendLine("        vc.UsrAprov_vc AS usuarioAprovacaoContrato, ")
            sql.AppendLine("        vc.DataCad_vc AS dataCadastroContrato, ")
            sql.AppendLine("        vc.UsrCad_vc AS usuarioCadastroContrato, ")
            sql.AppendLine("        emp.Desc_emp AS descricaoEmpresaContrato, ")
            sql.AppendLine("        vc.IdCrgc_vc AS IdGrupoCobranca, ")
            sql.AppendLine("        gc.Descricao_crgc AS DescricaoGrupoCobranca ")
            sql.AppendLine(" FROM ( ")
            sql.AppendLine("     SELECT Id_vc, IdHistorico_vc, Empresa_vc, NumeroContrato_vc, Descricao_vc, Valor_vc, ")
            ' Excluded rows subtract their value and the rest add it. Example: a 100 row that is
            ' not excluded plus a 30 row excluded with TipoExclusao_vcr = 1 gives 70.
            sql.AppendLine("            SUM(CASE WHEN vcr.Excluida_vcr = 1 THEN -vcr.Valor_vcr ELSE vcr.Valor_vcr END) AS valorPrincipalContrato, ")
            sql.AppendLine("            DataContrato_vc, DataAprov_vc, UsrAprov_vc, DataCad_vc, UsrCad_vc, ")
            sql.AppendLine("            IdCrgc_vc ")
            sql.AppendLine("     FROM VendaCarteira ")
            sql.AppendLine("     LEFT JOIN VendaCarteiraReceberRecebida vcr ")
            sql.AppendLine("            ON VendaCarteira.Id_vc = vcr.Idvc_vcr ")
            ' These conditions sit in the ON clause so that contracts with no qualifying rows
            ' still appear through the LEFT JOIN. Excluded rows of any other TipoExclusao_vcr are
            ' never joined, so they do not affect the sum.
            sql.AppendLine("            AND (vcr.Excluida_vcr = 0 OR (vcr.Excluida_vcr = 1 AND vcr.TipoExclusao_vcr = 1)) ")


            With sql

                If Not String.IsNullOrEmpty(dataContrato) Then
                    ' CDate must be able to parse dataContrato, otherwise the conversion throws
                    ' before any SQL runs.
                    .AppendLine(String.Format(" {0} DataContrato_vc = {1} ", where, FormatarDataBD(CDate(dataContrato), False)))
                    where = "AND"
                End If
                If Not String.IsNullOrEmpty(nomeContrato) Then
                    ' Doubling the single quotes keeps a quote inside the contract name from
                    ' ending the SQL literal.
                    .AppendLine(String.Format(" {0} NumeroContrato_vc = '{1}' ", where, Replace(nomeContrato, "'", "''")))
                    where = "AND"
                End If
                If comprador > 0 Then
                    .AppendLine(String.Format(" {0} CompradorCarteira_vc = {1} ", where, comprador))
                    where = "AND"
                End If

                ' Unless history is requested, only rows with a NULL IdHistorico_vc pass, so every
                ' returned tipoRegistro is 1.
                If Not (mostrahistorico) Then
                    .AppendLine(String.Format(" {0} IdHistorico_vc IS NULL ", where))
                    where = "AND"
                End If

                ' chaveVenda must have the form "empresa|obra|venda"; for example "1|OB01|25"
                ' filters Empresa_vcr = 1, Obra_vcr = 'OB01' and NumVend_vcr = 25. With fewer than
                ' three parts, the index throws. Val turns non-numeric parts into 0. Because these
                ' filters apply to the left-joined rows in WHERE, contracts without a matching row
                ' drop out, and the sum covers only that sale's rows.
                If Not (String.IsNullOrEmpty(chaveVenda)) Then
                    Dim venda = chaveVenda.Split(New Char() {"|"c})
                    .AppendLine(String.Format(" {0} vcr.Empresa_vcr = {1} ", where, Val(venda(0))))
                    .AppendLine(String.Format(" AND vcr.Obra_vcr = '{0}' ", Replace(venda(1), "'", "''")))
                    .AppendLine(String.Format(" AND vcr.NumVend_vcr = {0} ", Val(venda(2))))
                End If

                ' The GROUP BY has to follow every filter, because those filters belong to the
                ' inner SELECT. It lists each non-aggregated column of that SELECT.
                sql.AppendLine("     GROUP BY Id_vc, IdHistorico_vc, Empresa_vc, NumeroContrato_vc, Descricao_vc, Valor_vc, ")
                sql.AppendLine("              DataContrato_vc, DataAprov_vc, UsrAprov_vc, DataCad_vc, UsrCad_vc, ")
                sql.AppendLine("              IdCrgc_vc ")
                sql.AppendLine(" ) AS vc ")
                ' The company and collection-group descriptions are left-joined, so a missing
                ' description yields NULL instead of dropping the contract.
                sql.AppendLine(" LEFT JOIN Empresas emp  ON vc.Empresa_vc = emp.Codigo_emp ")
                sql.AppendLine(" LEFT JOIN CessaoRecebiveisGrupoCobranca gc ON gc.Id_crgc = vc.IdCrgc_vc ")

            End With


            entity.LoadFromSqlRepository(sql.ToString)

            Return entity
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Consulta Parcela Prepadado"
    ''' <summary>
    ''' Loads one ContasReceber per input item, in input order, through its primary key. An empty
    ''' list returns an empty list.
    ''' </summary>
    Public Function ConsultaListaParcelaPorChave(ByVal listaParcelas As List(Of Repositorio.VendaCarteiraReceberRecebida)) As List(Of Repositorio.ContasReceber)
        Dim Sql As New StringBuilder
        Dim listaReceber As New List(Of Repositorio.ContasReceber)

        For Each item As Repositorio.VendaCarteiraReceberRecebida In listaParcelas
            Dim entity As New Repositorio.ContasReceber
            ' The key values are passed in the order empresa, NumParcGer, NumParc, NumVend, Obra,
            ' Tipo, which must match the parameter order of LoadByPrimaryKey.
            entity.LoadByPrimaryKey(item.Empresa_vcr, item.NumParcGer_vcr, item.NumParc_vcr, item.NumVend_vcr, item.Obra_vcr, item.Tipo_vcr)
            listaReceber.Add(entity)
        Next

        Return listaReceber

    End Function

#End Region


#Region "Inserir VendaCarteira"

    ''' <summary>
    ''' Returns the integer produced by the repository Insert unchanged. Any exception from the
    ''' insert propagates to the caller.
    ''' </summary>
    Public Function InserirCessaoRecebiveis(infoVendaCarteira As Repositorio.VendaCarteiraInfo) As Integer
        Dim entidadeVendaCarteira As New Repositorio.VendaCarteira
        Dim NovaChaveVendaCarteira As Integer
        Try
            NovaChaveVendaCarteira = entidadeVendaCarteira.Insert(infoVendaCarteira)
            Return NovaChaveVendaCarteira
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Inserir Relacionamentos"

    ''' <summary>
    ''' Bulk inserts up to three lists, each into its own table, in the fixed order
    ''' VendaCarteiraObra, VendaCarteiraParcela, VendaCarteiraReceberRecebida. A list that is
    ''' Nothing or empty is skipped. The function returns True when no exception occurs, and
    ''' failures are rethrown, so it never returns False.
    ''' </summary>
    Public Function InserirDadosCessaoRecebiveis(infoVendaCarteiraObra As List(Of Repositorio.VendaCarteiraObraInfo), infoVendaParcela As List(Of Repositorio.VendaCarteiraParcelaInfo), infoVendaCarteiraReceberRecebida As List(Of Repositorio.VendaCarteiraReceberRecebidaInfo)) As Boolean
        Try

            ' The Using block disposes the bulk helper after the last insert, and also when an
            ' insert throws.
            Using bulkApi As New UAUBulkApi("")

                If Not IsNothing(infoVendaCarteiraObra) AndAlso infoVendaCarteiraObra.Count > 0 Then
                    bulkApi.BulkInsertByListInfo(Of Repositorio.VendaCarteiraObraInfo)(infoVendaCarteiraObra, "VendaCarteiraObra")
                End If

                If Not IsNothing(infoVendaParcela) AndAlso infoVendaParcela.Count > 0 Then
                    bulkApi.BulkInsertByListInfo(Of Repositorio.VendaCarteiraParcelaInfo)(infoVendaParcela, "VendaCarteiraParcela")
                End If

                If Not IsNothing(infoVendaCarteiraReceberRecebida) AndAlso infoVendaCarteiraReceberRecebida.Count > 0 Then
                    bulkApi.BulkInsertByListInfo(Of Repositorio.VendaCarteiraReceberRecebidaInfo)(infoVendaCarteiraReceberRecebida, "VendaCarteiraReceberRecebida")
                End If


            End Using

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region
#End Region

    ''' <summary>
    ''' Gera o Vínculo da Venda de Intermediação com a Venda de Lançamento
    ''' </summary>
    ''' <param name="empresa">Empresa da Venda de Intermediação</param>
    ''' <param name="obra">Obra da Venda de Intermediação</param>
    ''' <param name="venda">Número da Venda de Intermediação</param>
    ''' <param name="empresaRevenda">Empresa da Venda de Lançamento</param>
    ''' <param name="obraRevenda">Obra da Venda de Lançamento</param>
    ''' <param name="vendaRevenda">Número da Venda de Lançamento</param>
    ''' <param name="usuario">Login do Usuário que efetuou o Split</param>
    Public Sub CriaVinculoVendaIntermediacao(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, ByVal empresaRevenda As Integer, ByVal obraRevenda As String, ByVal vendaRevenda As Integer, ByVal usuario As String)
        Dim sql As New StringBuilder
        Dim objAnexo As New GerAnexo
        Dim nomeCliente As String = String.Empty

        Try

            ' When either sale number is zero or negative, nothing is written: no link row and no
            ' comments.
            If venda > 0 AndAlso vendaRevenda > 0 Then

                With sql

                    .AppendLine("INSERT INTO VendasVinculo (Empresa_vvc, Obra_vvc, NumVend_vvc, EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc, UsrCad_vvc, DataCad_vvc)")
                    ' The date column receives Today, which has no time part. Text values have
                    ' their single quotes doubled before they are inlined.
                    .AppendLine($"VALUES ({empresa}, '{Replace(obra, "'", "''")}', {venda}, {empresaRevenda}, '{Replace(obraRevenda, "'", "''")}', {vendaRevenda}, '{Replace(usuario, "'", "''")}', {MetodosGerais.FormatarDataBD(Today)})")

                End With

                Cnuau.Execute(sql.ToString)

                ' Fills nomeCliente by reference from the launch sale. If no sale with a client is
                ' found, the name stays empty and the comment ends with "titular principal ."
                Me.RetornaClienteVenda(empresaRevenda, obraRevenda, vendaRevenda, nomeCliente)

                'Inseri comentário
                With sql

                    ' The same builder is reused, so Clear is needed to keep the INSERT text from
                    ' being prefixed to the comment.
                    .Clear()
                    .Append($"Foi criado o vínculo com a venda {vendaRevenda} da obra {obraRevenda} da empresa {empresaRevenda}, tendo como seu titular principal {nomeCliente}.")

                End With

                ' The comment key is uppercased. Example: venda 10 and obra "ab1" give "VENDAS
                ' 10-AB1". The comment is filed under the intermediation sale and stamped one
                ' second after the current time.
                objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase(String.Format("VENDAS {0}-{1}", venda, obra)), sql.ToString, DateAdd("s", 1, Date.Now), usuario, empresa)

                'Busca o registro de anexos e atualiza o comentário padrão
                With sql

                    .Clear()
                    ' AtualizarAnexosComentAutomatico returns SQL text, which is executed next.
                    ' Both Vendas and VendasRecebidas are targeted, matching the union used by
                    ' RetornaClienteVenda, and both filter on the intermediation sale rather than
                    ' the launch sale.
                    .Append(objAnexo.AtualizarAnexosComentAutomatico("Vendas", "Anexos_Ven", $"Empresa_Ven = {empresa} AND Num_Ven = {venda} AND Obra_Ven = '{Replace(obra, "'", "''")}'"))

                End With

                Cnuau.Execute(sql.ToString)


                'Busca o registro de anexos e atualiza o comentário padrão
                With sql

                    .Clear()
                    .Append(objAnexo.AtualizarAnexosComentAutomatico("VendasRecebidas", "Anexos_VRec", $"Empresa_VRec = {empresa} AND Num_VRec = {venda} AND Obra_VRec = '{Replace(obra, "'", "''")}'"))

                End With

                Cnuau.Execute(sql.ToString)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes mirrored split comments. The launch sale is told which sale was created and has its
    ''' attachment comment refreshed in Vendas and VendasRecebidas, then the created sale gets the
    ''' reverse message and the same refresh. Unlike CriaVinculoVendaIntermediacao, there is no
    ''' check on the sale numbers, and the timestamps use Now with no offset.
    ''' </summary>
    Public Sub MontarComentarioSplitagemVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal empresaRevenda As Integer, ByVal obraRevenda As String, ByVal vendaRevenda As Integer, ByVal usuario As String)
        Dim comentario As String = String.Empty
        Dim objAnexo As New GerAnexo

        Try

            comentario = $"Através de splitagem de venda, foi criada automaticamente a venda {venda}, da empresa {empresa} e obra {obra}."
            objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase($"VENDAS {vendaRevenda}-{obraRevenda}"), comentario, Now, usuario, empresaRevenda)

            'Busca o registro de anexos e atualiza o comentário padrão
            comentario = objAnexo.AtualizarAnexosComentAutomatico("Vendas", "Anexos_Ven", $"Empresa_Ven = {empresaRevenda} AND Num_Ven = {vendaRevenda} AND Obra_Ven = '{Replace(obraRevenda, "'", "''")}'")
            ' comentario now holds the SQL returned for the launch sale's row, not comment text.
            Cnuau.Execute(comentario)

            'Busca o registro de anexos e atualiza o comentário padrão
            comentario = objAnexo.AtualizarAnexosComentAutomatico("VendasRecebidas", "Anexos_VRec", $"Empresa_VRec = {empresaRevenda} AND Num_VRec = {vendaRevenda} AND Obra_VRec = '{Replace(obraRevenda, "'", "''")}'")
            Cnuau.Execute(comentario)

            ' From here the variable is reused for the created sale's own comment and its two
            ' attachment updates.
            comentario = $"Através de splitagem de venda, esta venda foi gerada automaticamente a partir do lançamento da venda {vendaRevenda}, da empresa {empresaRevenda} e obra {obraRevenda}."
            objAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase($"VENDAS {venda}-{obra}"), comentario, Now, usuario, empresa)

            'Busca o registro de anexos e atualiza o comentário padrão
            comentario = objAnexo.AtualizarAnexosComentAutomatico("Vendas", "Anexos_Ven", $"Empresa_Ven = {empresa} AND Num_Ven = {venda} AND Obra_Ven = '{Replace(obra, "'", "''")}'")
            Cnuau.Execute(comentario)

            'Busca o registro de anexos e atualiza o comentário padrão
            comentario = objAnexo.AtualizarAnexosComentAutomatico("VendasRecebidas", "Anexos_VRec", $"Empresa_VRec = {empresa} AND Num_VRec = {venda} AND Obra_VRec = '{Replace(obra, "'", "''")}'")
            Cnuau.Execute(comentario)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Método que recupera o Titular Princial da Venda
    ''' </summary>
    ''' <param name="empresa">Código da Empresa</param>
    ''' <param name="obra">Código da Obra</param>
    ''' <param name="venda">Numero da Venda</param>
    ''' <returns>Retorna Codigo do Titular da Venda</returns>
    Public Function RetornaClienteVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, Optional ByRef nomeCliente As String = "") As Integer
        ' The UNION finds the client whether the sale is in Vendas or VendasRecebidas and removes
        ' identical rows. Only the first record is read. When nothing matches, the function
        ' returns 0 and leaves nomeCliente as it was.
        Try

            Dim sql As New StringBuilder
            Dim rs As New UAUADODB.Recordset
            Dim entity As New Repositorio.Vendas
            Dim retorno As Integer = 0

            With sql

                .AppendLine("SELECT Cliente_Ven As ClienteVen, Pessoas.Nome_pes AS NomeCli")
                .AppendLine("FROM Vendas")
                .AppendLine("INNER JOIN Pessoas")
                ' Because this is an inner join, a sale whose client has no Pessoas row returns
                ' nothing, and the result is 0.
                .AppendLine("   ON cod_pes = Vendas.Cliente_Ven")
                .AppendLine($"WHERE Empresa_ven = {empresa}")
                .AppendLine($"   And Obra_Ven   = '{Replace(obra, "'", "''")}'")
                .AppendLine($"   AND Num_Ven    = {venda}")
                .AppendLine("UNION")
                .AppendLine("SELECT Cliente_VRec AS ClienteVen, Pessoas.nome_pes AS NomeCli")
                .AppendLine("FROM VendasRecebidas")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("   ON cod_pes = VendasRecebidas.Cliente_VRec")
                .AppendLine($"WHERE Empresa_vrec = {empresa}")
                .AppendLine($"   AND Obra_vrec   = '{Replace(obra, "'", "''")}'")
                .AppendLine($"   AND Num_vrec    = {venda}")

            End With

            rs = entity.LoadSqlRecordset(sql.ToString)

            If Not rs.EOF Then
                retorno = CInt(rs.Fields.Item("ClienteVen").Value)
                nomeCliente = CStr(rs.Fields.Item("NomeCli").Value)
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stores a reference to the caller's dictionary rather than a copy, so later changes made by
    ''' the caller are visible to the Buscar methods.
    ''' </summary>
    Public Sub InserirConfiguracaoGerarBoletoAgrupadoAtualizadas(dicionario As Dictionary(Of String, String))

        ConfiguracaoGerarBoletoAgrupado = New Dictionary(Of String, String)
        ConfiguracaoGerarBoletoAgrupado = dicionario

    End Sub

    Public Function BuscarDicionarioConfiguracaoGerarBoletoAgrupadoAtualizadas() As Dictionary(Of String, String)

        ' Returns the stored instance itself. It is Nothing if no configuration was ever set or
        ' after LimparConfiguracaoGerarBoletoAgrupadoAtualizadas.
        Return ConfiguracaoGerarBoletoAgrupado

    End Function

    ''' <summary>
    ''' Converts the four stored options into a DictionaryVB6 of Doubles, mapping "Sim" to 0 and any
    ''' other value to 1. Example: "Sim" gives 0.0 and "Não" gives 1.0. With no configuration, an
    ''' empty DictionaryVB6 is returned.
    ''' </summary>
    Public Function BuscarDicionarioVB6ConfiguracaoGerarBoletoAgrupadoAtualizadas() As DictionaryVB6

        Dim dicionarioVB6 As New DictionaryVB6

        If ConfiguracaoGerarBoletoAgrupado Is Nothing Then
            Return dicionarioVB6
        End If

        ' Item throws if the stored dictionary lacks any of the four keys, so every caller of the
        ' Inserir method must supply all four.
        dicionarioVB6.AdicionarItem("GerarBoletoAgrupado", CDbl(IIf(ConfiguracaoGerarBoletoAgrupado.Item("GerarBoletoAgrupado") = "Sim", 0, 1)))
        dicionarioVB6.AdicionarItem("agruparboletocontratodiferente", CDbl(IIf(ConfiguracaoGerarBoletoAgrupado.Item("agruparboletocontratodiferente") = "Sim", 0, 1)))
        dicionarioVB6.AdicionarItem("desconsiderarvendaslinks", CDbl(IIf(ConfiguracaoGerarBoletoAgrupado.Item("desconsiderarvendaslinks") = "Sim", 0, 1)))
        dicionarioVB6.AdicionarItem("ApenasVendasVinculadas", CDbl(IIf(ConfiguracaoGerarBoletoAgrupado.Item("ApenasVendasVinculadas") = "Sim", 0, 1)))

        Return dicionarioVB6

    End Function

    Public Sub LimparConfiguracaoGerarBoletoAgrupadoAtualizadas()

        ' After this, BuscarDicionario... returns Nothing and the VB6 variant returns an empty
        ' dictionary.
        ConfiguracaoGerarBoletoAgrupado = Nothing

    End Sub

#Region "SQL's Relatório de Atualização Monetária"

    ''' <summary>
    ''' Returns, without running it, a query that totals correction, principal and compensatory
    ''' interest per parcel type. nomeTabela is inlined unquoted and must name a table with the
    ''' *_crc columns. listaEmpresaObra is split by fn_ListEmpObr on commas and restricts rows to
    ''' those company and project pairs. Only Tipo_crc values R, A, 0 and 1 are counted.
    ''' </summary>
    Public Function SQL_RelAtualizacao_DemaisAcrescimos_Analitico(ByVal nomeTabela As String, ByVal listaEmpresaObra As String) As String

        Try
            Dim sql As New StringBuilder

            With sql

                ' For Tipo_prc '1', the label comes from CustasTipo through NumCtp; other types
                ' use the Parcelas description. The union of ContasReceber and Recebidas supplies
                ' NumCtp for both open and paid parcels. COALESCE wraps the whole total, so if any
                ' one of the three sums is NULL, the value is 0.
                .Append($" SELECT CASE WHEN Tipo_prc = '1' THEN Descr_Ctp ELSE Descricao_par END AS Tipo_prc,  
                                   COALESCE(SUM(ValCorrecao_crc) + SUM(ValPrincipal_crc) + SUM(ValJurosComp_crc),0) AS Valor 
                              FROM {nomeTabela}
                               INNER join dbo.fn_ListEmpObr('{Replace(listaEmpresaObra, "'", "''")}',',') 
                                    ON Empresa_crc = Empresa 
                                And Obra_crc = obra 
                              LEFT JOIN (SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                            Tipo_Prc, NumParc_Prc, NumParcGer_Prc, NumCtp_prc 
                                      FROM ContasReceber 
                                      UNION 
                                      SELECT Empresa_rec, Obra_Rec, NumVend_Rec, 
                                            Tipo_Rec, NumParc_Rec, NumParcGer_Rec, NumCtp_rec 
                                      FROM Recebidas) As ContasReceber 
                                ON Empresa_crc = ContasReceber.Empresa_prc 
                                And Obra_crc = ContasReceber.Obra_Prc 
                                And NumVend_crc = ContasReceber.NumVend_prc 
                                And Tipo_crc = ContasReceber.Tipo_Prc 
                                And NumParc_crc = ContasReceber.NumParc_Prc 
                                And NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                              INNER JOIN Parcelas 
                                On Tipo_crc = Parcelas.Tipo_par 
                              LEFT JOIN CustasTipo 
                                On ContasReceber.NumCtp_prc = CustasTipo.Num_Ctp 
                              WHERE Tipo_crc IN ('R', 'A', '0', '1') 
                                    GROUP BY Tipo_Prc, Descricao_par, NumCtp_prc, Descr_Ctp ")

            End With

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the same total as a single row without grouping. Unlike the analytic query, it has
    ''' no inner join to Parcelas, so rows are not dropped for a Tipo_crc missing from Parcelas.
    ''' </summary>
    Public Function SQL_RelAtualizacao_DemaisAcrescimos_Sintetico(ByVal nomeTabela As String, ByVal listaEmpresaObra As String) As String

        Try
            Dim sql As New StringBuilder

            With sql

                .Append($" SELECT COALESCE(SUM(ValCorrecao_crc) + SUM(ValPrincipal_crc) + SUM(ValJurosComp_crc),0) AS Valor 
                              FROM {nomeTabela}
                               INNER join fn_ListEmpObr('{Replace(listaEmpresaObra, "'", "''")}',',') 
                                    ON Empresa_crc = Empresa 
                                And Obra_crc = obra 
                              LEFT JOIN (SELECT Empresa_prc, Obra_Prc, NumVend_prc, 
                                            Tipo_Prc, NumParc_Prc, NumParcGer_Prc, NumCtp_prc 
                                      FROM ContasReceber 
                                      UNION 
                                      SELECT Empresa_rec, Obra_Rec, NumVend_Rec, 
                                            Tipo_Rec, NumParc_Rec, NumParcGer_Rec, NumCtp_rec 
                                      FROM Recebidas) As ContasReceber 
                                ON Empresa_crc = ContasReceber.Empresa_prc 
                                And Obra_crc = ContasReceber.Obra_Prc 
                                And NumVend_crc = ContasReceber.NumVend_prc 
                                And Tipo_crc = ContasReceber.Tipo_Prc 
                                And NumParc_crc = ContasReceber.NumParc_Prc 
                                And NumParcGer_crc = ContasReceber.NumParcGer_Prc 
                              WHERE Tipo_crc IN ('R', 'A', '0', '1') ")

            End With

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a query listing VendaHist rows with TipoMnt_vhist = 0 in the given month and year,
    ''' for the listed company and project pairs. Val converts the period strings, so "03" becomes 3
    ''' and non-numeric text becomes 0, which matches no month. Grouping on every selected column
    ''' collapses duplicate rows.
    ''' </summary>
    Public Function SQL_RelAtualizacao_DistratoNoMes(ByVal listaEmpresaObra As String, ByVal mesPeriodo As String, ByVal anoPeriodo As String) As String

        Try
            Dim sql As New StringBuilder

            With sql

                .Append($" SELECT Empresa_vhist, Obra_vhist, NumVend_vhist, DataMnt_vhist, Num_vhist 
                               FROM VendaHist 
                               INNER join dbo.fn_ListEmpObr('{Replace(listaEmpresaObra, "'", "''")}',',') 
                                 ON VendaHist.Empresa_vhist = Empresa 
                                 And VendaHist.Obra_vhist = obra 
                               WHERE Month(DataMnt_vhist) = {Val(mesPeriodo)} And Year(DataMnt_vhist) = {Val(anoPeriodo)}
                               And TipoMnt_vhist = 0 
                               GROUP BY Empresa_vhist, Obra_vhist, NumVend_vhist, DataMnt_vhist, Num_vhist ")

            End With

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a query for the renegotiation increase and discount totals (TipoMnt_vhist = 1) in
    ''' the month. It always yields one row, and with no matching history both sums are NULL because
    ''' there is no COALESCE.
    ''' </summary>
    Public Function SQL_RelAtualizacao_Renegociacao(ByVal listaEmpresaObra As String, ByVal mesPeriodo As String, ByVal anoPeriodo As String) As String

        Try
            Dim sql As New StringBuilder

            With sql

                .Append($" SELECT SUM(ValAcrescimoReneg_vhist) AS ValAcrescimoReneg_vhist, SUM(ValDescontoReneg_vhist) AS ValDescontoReneg_vhist 
                              FROM VendaHist 
                              INNER join fn_ListEmpObr('{Replace(listaEmpresaObra, "'", "''")}',',') 
                                On VendaHist.Empresa_vhist = Empresa 
                                AND VendaHist.Obra_vhist = obra 
                              WHERE Month(DataMnt_vhist) = {Val(mesPeriodo)} And Year(DataMnt_vhist) = {Val(anoPeriodo)}
                               AND TipoMnt_vhist = 1 ")

            End With

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
