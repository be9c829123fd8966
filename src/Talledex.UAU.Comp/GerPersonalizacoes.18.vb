' Validates and prepares changes to a unit personalization's status, status category or typology
' for every unit of a sale, and checks the field permissions that users or their groups hold per
' company and product. PodeAlterarPersonalizacoesVenda is the entry point. It normalizes the new
' value and blocks sales with pending maintenance. Then, for each unit of the sale, it runs the
' optional field-restriction check and the validator for that field, collecting every message into
' one string. The validators work on the UnidadePerInfo of each unit and may query categories,
' proposals, reservations and permissions, while AtualizarPersonalizacoesVendaVinculadas only
' builds the UPDATE text for one personalization and does not run it.
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.Dtos
Imports Talledex.UAU.Api.Client
Imports Talledex.UAU.Api.Client.Restritos.Personalizacoes
Imports Talledex.UAU.Api.Client.DocumentosDigitais
Imports Talledex.UAU.Dal.Contracts.DocumentosDigitais
Imports Talledex.UAU.Dal.Contracts.Personalizacoes
Imports UAU.Dal.Interfaces.CamadaDeAcessoADados
Imports Talledex.UAU.Repositorio.Filtros


Partial Public Class GerPersonalizacoes

#Region " Permissão "

    ''' <summary>
    ''' Builds a query that gathers sale items from the current, received and history tables and
    ''' joins each to its sale header from the same three sources, so a personalization is found
    ''' whichever stage its sale is in. UNION removes duplicate rows across the sources, and the
    ''' history parts also use DISTINCT. The arguments are integers, so formatting them into the
    ''' text yields plain numeric literals. Rows come newest sale number first.
    ''' </summary>
    Private Function BuscarVendaPelaPersonalizacaoSQL(empresa As Integer, produto As Integer, personalizacao As Integer) As String
        ' Each Catch in this class only rethrows with a bare Throw, which keeps the original stack
        ' trace and changes no behavior.
        Try

            Return String.Format("
SELECT ItensDasVendas.Empresa_itv, ItensDasVendas.Obra_Itv,
       ItensDasVendas.NumVend_Itv, ItensDasVendas.Produto_Itv,
       ItensDasVendas.CodPerson_Itv, Vendas.Status_Ven
FROM (
SELECT ItensVenda.Empresa_itv
     , ItensVenda.Obra_Itv
     , ItensVenda.NumVend_Itv
     , ItensVenda.Produto_Itv
     , ItensVenda.CodPerson_Itv
FROM   dbo.ItensVenda
UNION
SELECT ItensRecebidas.Empresa_itr
     , ItensRecebidas.Obra_Itr
     , ItensRecebidas.NumVend_Itr
     , ItensRecebidas.Produto_Itr
     , ItensRecebidas.CodPerson_Itr
FROM   dbo.ItensRecebidas
UNION
SELECT DISTINCT ItensVendaHist.Empresa_Itvh
     , ItensVendaHist.Obra_Itvh
     , ItensVendaHist.NumVend_Itvh
     , ItensVendaHist.NumProdPsc_itvh
     , ItensVendaHist.CodPerson_Itvh
FROM   dbo.ItensVendaHist
     ) AS ItensDasVendas
INNER JOIN ( 
	        SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven,Vendas.Status_Ven
	        FROM Vendas 
	        UNION 
	        SELECT Empresa_vrec, Obra_VRec, Num_VRec,Status_VRec
	        FROM VendasRecebidas
	        UNION 
	        SELECT DISTINCT  Empresa_vhist, Obra_vhist, NumVend_vhist, StatusVen_vhist
	        FROM VendaHist
	) AS Vendas
   ON  Vendas.Empresa_ven = ItensDasVendas.Empresa_itv
   AND Vendas.Obra_Ven    = ItensDasVendas.Obra_Itv
   AND Vendas.Num_Ven     = ItensDasVendas.NumVend_Itv
WHERE  ItensDasVendas.Empresa_itv   = {0}
   AND ItensDasVendas.Produto_Itv   = {1}
   AND ItensDasVendas.CodPerson_Itv = {2}
ORDER BY vendas.Num_Ven DESC;",
            empresa, produto, personalizacao)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the user's group code from Usuarios and returns an empty string when that column is
    ''' null.
    ''' </summary>
    Private Function ObterGrupoDaUsuario(usrLogin As String) As String
        Try

            Using usr As New Usuarios()
                usr.LoadByPrimaryKey(usrLogin)
                If Not usr.IsColumnNull(usr.ColumnNames.Grupo_usr) Then
                    Return usr.Grupo_usr
                End If
            End Using
            Return String.Empty

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the field permissions held by the user directly and through the group, with company
    ''' and product descriptions. UNION ALL keeps both sources even when they grant the same field,
    ''' so a field may appear twice. Quotes are doubled before the values are embedded in text
    ''' literals. The ORDER BY on company then product is what lets the message builder print each
    ''' company-product header only once.
    ''' </summary>
    Private Function BuscarCamposUsrTemPermissaoSQL(usrLogin As String, grupo As String) As String
        Try

            Return String.Format("
SELECT registros.*,
       ps.Descricao_psc,
       e.Desc_emp
FROM   (
        SELECT Tabela_ucp,
               Empresa_ucp,
               Prod_ucp,
               Campo_ucp
        FROM   UsrCampoPermPrdSrv
        WHERE  Usuario_ucp = '{0}' 
        UNION ALL 
        SELECT Tabela_gucp,
               Empresa_gucp,
               Prod_gucp,
               Campo_gucp
        FROM   GrpUsrCampoPermPrdSrv
        WHERE  CodGrupo_gucp = '{1}'
       ) AS Registros
INNER JOIN PrdSrv ps
   ON  Registros.Prod_ucp = ps.NumProd_psc
INNER JOIN Empresas e
   ON  Registros.Empresa_ucp = e.Codigo_emp
ORDER BY Empresa_ucp, Prod_ucp;", Replace(usrLogin, "'", "''"), Replace(grupo, "'", "''"))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma string com os campos de Permissao por usuario/grupo, caso o usuário possua permissões, caso contrário retorna vazio.
    ''' </summary>
    Public Function RetornarMsgRestricaoCamposProdutoGeral(usrLogin As String, grupo As String) As String
        Try
            ' An empty group is resolved from the user record so that group-level permissions are
            ' included in the list.
            If String.IsNullOrEmpty(grupo) Then
                grupo = Me.ObterGrupoDaUsuario(usrLogin)
            End If

            ''Busca os campos que o usuário tem permissão
            Dim ucp As New UsrCampoPermPrdSrv
            With ucp
                ' When the query loads nothing, the method falls through to the empty return,
                ' which callers read as no field permissions at all.
                If .LoadFromSqlRepository(Me.BuscarCamposUsrTemPermissaoSQL(usrLogin, grupo)) Then
                    Dim strBuilder As New StringBuilderVB6()
                    Dim empresaProduto As String = String.Empty

                    strBuilder.Append(String.Format("Usuário : {0}" & vbCrLf & "Você possui permissão para alterar os seguinte campos :", usrLogin))
                    While Not .DefaultView.EOF


                        ' Rows arrive sorted by company and product, so a header is written only
                        ' when the pair changes. For rows (1,10,A), (1,10,B), (1,11,C) the text
                        ' gets header [1-10], fields A and B, then header [1-11] and field C.
                        If empresaProduto <> String.Format("[{0}-{1}]", .DefaultView.Fields("Empresa_ucp").Value, .DefaultView.Fields("Prod_ucp").Value) Then
                            empresaProduto = String.Format("[{0}-{1}]", .DefaultView.Fields("Empresa_ucp").Value, .DefaultView.Fields("Prod_ucp").Value)
                            strBuilder.AppendLine(String.Format("Empresa: {0} - {1}, Produto : {2} - {3}:", .DefaultView.Fields("Empresa_ucp").Value, .DefaultView.Fields("Desc_emp").Value, .DefaultView.Fields("Prod_ucp").Value, .DefaultView.Fields("Descricao_psc").Value))
                        End If

                        ' Each field line shows the stored field name followed by the description
                        ' looked up from its table and field names.
                        strBuilder.AppendLine(String.Format("    {0} - {1}", .DefaultView.Fields("Campo_ucp").Value, MetodosGerais.BuscarDescricaoBDCampo(CType(.DefaultView.Fields("Tabela_ucp").Value, String), CType(.DefaultView.Fields("Campo_ucp").Value, String))))
                        .MoveNext()
                    End While
                    Return strBuilder.RetornaString()
                End If
                Return String.Empty
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o usuário possui restrição para alterar o campo e o produto.
    ''' </summary>
    ''' <remarks>Tabela referênte a nova tabela de registro (UsrCampPermProdSrv</remarks>
    Public Function UsrPodeAlterarCampoProduto(usrLogin As String, empresa As Int16, produto As Integer, tabela As String, campo As String, ByRef grupo As String) As Boolean
        Try
            ' grupo is ByRef. When it is empty it is filled from the user record and handed back,
            ' so the caller can reuse the resolved group when building the follow-up message.
            If String.IsNullOrEmpty(grupo) Then
                grupo = Me.ObterGrupoDaUsuario(usrLogin)
            End If

            Using ucp As New UsrCampoPermPrdSrv
                With ucp
                    ' The result is what the load reports for the filtered permission query, so a
                    ' matching row for company, product, table and, when given, field means the
                    ' user may change it.
                    Return .LoadFromSqlRepository(UsrPodeAlterarCampoProdutoSQL(usrLogin, empresa, produto, tabela, campo, grupo))
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters the combined user and group permission rows by company, product and table. Company
    ''' and product are numeric and go in unquoted, while text values have their quotes doubled.
    ''' </summary>
    Private Function UsrPodeAlterarCampoProdutoSQL(usrLogin As String, empresa As Int16, produto As Integer, tabela As String, campo As String, grupo As String) As String
        Try
            Dim str As New Text.StringBuilder
            str.Append(String.Format("
SELECT *
FROM   (
           SELECT UsrCampoPermPrdSrv.Campo_ucp
                , UsrCampoPermPrdSrv.Tabela_ucp
                , UsrCampoPermPrdSrv.Empresa_ucp
                , UsrCampoPermPrdSrv.Prod_ucp
           FROM   UsrCampoPermPrdSrv
           WHERE  UsrCampoPermPrdSrv.Usuario_ucp = '{0}'
           UNION ALL
           SELECT GrpUsrCampoPermPrdSrv.Campo_gucp
                , GrpUsrCampoPermPrdSrv.Tabela_gucp
                , GrpUsrCampoPermPrdSrv.Empresa_gucp
                , GrpUsrCampoPermPrdSrv.Prod_gucp
           FROM   GrpUsrCampoPermPrdSrv
           WHERE  GrpUsrCampoPermPrdSrv.CodGrupo_gucp = '{1}'
       ) campos
WHERE  campos.Empresa_ucp = {2}
   AND campos.Prod_ucp    = {3}
   AND campos.Tabela_ucp  ='{4}' ", Replace(usrLogin, "'", "''"), Replace(grupo, "'", "''"), empresa, produto, Replace(tabela, "'", "''")))

            ' With an empty field name the field filter is left out, so any permission on that
            ' table for the company and product matches.
            If Not String.IsNullOrEmpty(campo) Then
                str.Append(String.Format("   AND campos.Campo_ucp = '{0}'", campo.Replace("'", "''")))
            End If
            Return str.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Verifica se é possível alterar o status da personalização.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="venda">Número da venda.</param>
    ''' <param name="valorNovo">Novo valor da personalização</param>
    ''' <returns>Retorna uma string vazia caso seja possível a alteração, caso contrário retorna uma mensagem de erro.</returns>
    Public Function PodeAlterarPersonalizacoesVenda(empresa As Integer,
                                                    obra As String,
                                                    venda As Integer,
                                                    valorNovo As String,
                                                    nomeCampo As String,
                                                    usrLogin As String,
                                                    usrPossuiRestricao As Boolean) As String
        Try
            ' The new value is normalized first, so the parses below and the later comparisons see
            ' the same text that would be stored.
            valorNovo = ValidaDescricao(valorNovo)

            Dim mensErro As New StringBuilderVB6()
            Dim novoStatus As Byte = 0
            Dim novaTipologia As String = String.Empty
            Dim novaCategStatus As Integer = -1

            ' Only the value for the field being changed is parsed, and the others keep their
            ' defaults. A non-numeric status records an error, which later skips every per-unit
            ' check. A non-numeric category becomes -1, which the category validator treats as
            ' nothing to check.
            Select Case nomeCampo.ToUpper()
                Case "VENDIDO_UNID"
                    If Not Byte.TryParse(valorNovo, novoStatus) Then
                        mensErro.Append(String.Format("[{0}] - A coluna [Status] deverá ser preenchido com valor numérico.", valorNovo))
                    End If

                Case "NUMCATEGSTATUS_UNID"
                    If Not Integer.TryParse(valorNovo, novaCategStatus) Then
                        novaCategStatus = -1
                    End If

                Case "CODTIPPROD_UNID"
                    novaTipologia = valorNovo
            End Select

            Using ger As New GerVenda()
                Dim parms As New DTOParmsVendaHistPendente With {
                    .Empresa = empresa,
                    .Obra = obra,
                    .NumeroVenda = venda
                }

                ' A sale with pending maintenance in history gets an error, which also prevents
                ' the per-unit checks below.
                Dim info = ger.VendaHistPendente(parms)
                If info.Pendente Then
                    mensErro.Append(String.Format("[{0}]-[{1}]-[{2}] : Venda com manutenção pendente.", empresa, obra, venda))
                End If

            End Using

            ' Units are fetched even when an error already exists, but they are inspected only
            ' when nothing has been recorded so far.
            Dim listaUnidade As List(Of UnidadePerInfo) = Me.BuscarUnidadesDaVenda(empresa, obra, venda)
            If mensErro.EstahVazio() Then
                For Each unidade As UnidadePerInfo In listaUnidade
                    Dim mensValidacao As String = String.Empty

                    If usrPossuiRestricao Then
                        Dim grupo As String = String.Empty
                        ' When the user has a restriction, a matching row for this company,
                        ' product, table and field makes the call return True; without one, the
                        ' list of fields the user may change is appended to the error text. The group
                        ' is looked up again for each unit because it is reset here on every pass.
                        If Not Me.UsrPodeAlterarCampoProduto(usrLogin, unidade.Empresa_unid, unidade.Prod_unid, "UNIDADEPER", nomeCampo.ToUpper(), grupo) Then
                            mensErro.Append(RetornarMsgRestricaoCamposProdutoGeral(usrLogin, grupo))
                        End If
                    End If

                    ' Each unit is validated against its own current values. An unknown field name
                    ' matches no case, leaving only the restriction check.
                    Select Case nomeCampo.ToUpper()
                        Case "VENDIDO_UNID"
                            mensValidacao = Me.ValidarAlteracaoVendidoUnid(unidade, novoStatus, usrLogin)

                        Case "NUMCATEGSTATUS_UNID"
                            mensValidacao = Me.ValidarAlteracaoNumCategStatusUnid(unidade, novaCategStatus)

                        Case "CODTIPPROD_UNID"
                            mensValidacao = Me.ValidarAlteracaoCodTipProdUnid(unidade, novaTipologia)
                    End Select

                    If Not String.IsNullOrEmpty(mensValidacao) Then
                        ' Unit messages are prefixed with company, product and personalization
                        ' number, so several failing units stay distinguishable in one text.
                        mensErro.AppendLine(String.Format("[{0}-{1}-{2}] Personalização - {3}", unidade.Empresa_unid, unidade.Prod_unid, unidade.NumPer_unid, mensValidacao))
                    End If
                Next
            End If

            ' An empty result means the change is allowed for all units of the sale.
            Return mensErro.RetornaString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A negative category comes from empty or non-numeric input and is accepted without checks. A
    ''' null current category counts as -1, so setting category 5 on a unit with none goes on to the
    ''' status check.
    ''' </summary>
    Private Function ValidarAlteracaoNumCategStatusUnid(ByRef i As UnidadePerInfo, categoriaNova As Integer) As String
        Try
            If categoriaNova < 0 Then
                Return String.Empty
            End If

            Dim categoriaAtual As Integer = -1
            If Not i.IsColumnNull(i.ColumnNames().NumCategStatus_unid) Then
                categoriaAtual = i.NumCategStatus_unid
            End If

            If categoriaAtual = categoriaNova Then
                Return String.Empty
            End If
            Return ValidarCategoriaPorStatusPersonalizacao(i, categoriaNova)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that the category exists for the unit's current sold status and that the status
    ''' stored on the category equals that status. A category of -1 means none and passes.
    ''' </summary>
    Private Function ValidarCategoriaPorStatusPersonalizacao(ByRef i As UnidadePerInfo, categoria As Integer) As String
        Try
            If categoria = -1 Then
                Return String.Empty
            End If

            Using csup As New CategoriaStatusUnidadePer
                With csup
                    ' A failed load means no category row matches this category together with the
                    ' unit's status, so the message quotes both values.
                    If Not .LoadFromSqlRepository(Me.CategoriaStatusUnidadePerExisteSQL(categoria, i.Vendido_unid)) Then
                        Return String.Format("Categoria [{0}] - O valor informado não corresponde a uma categoria do status de unidade Status [{1}].", categoria, i.Vendido_unid)
                    End If

                    Dim statusCategoria As Integer = -1
                    ' A null status on the category is compared as -1.
                    If Not csup.IsColumnNull(csup.ColumnNames.StatusVendidoUnid_csup) Then
                        statusCategoria = csup.StatusVendidoUnid_csup
                    End If

                    If Dbl(i.Vendido_unid) <> Dbl(statusCategoria) Then
                        Return String.Format("Status [{0}] - O status da categoria selecionada não corresponde ao status atual da personalização Status [{1}].", csup.StatusVendidoUnid_csup, i.Vendido_unid)
                    End If
                End With
            End Using

            Return ""

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ValidarAlteracaoCodTipProdUnid(ByRef i As UnidadePerInfo, tipologiaNova As String) As String
        Try
            Dim tipologiaAtual As String = String.Empty
            If Not i.IsColumnNull(i.ColumnNames().CodTipProd_unid) Then
                tipologiaAtual = i.CodTipProd_unid
            End If

            ' Blank input, or the same code ignoring case, needs no check. Otherwise the code must
            ' exist as a production typology. For current A1 and new a1 the method returns empty
            ' without querying.
            If String.IsNullOrEmpty(tipologiaNova.Trim()) OrElse tipologiaAtual.ToUpper() = tipologiaNova.ToUpper() Then
                Return String.Empty
            End If
            If Not Me.ExisteTipologiaProducao(tipologiaNova) Then
                Return String.Format("[{0}] - Não foi localizado tipologia para o código informado!", tipologiaNova)
            End If
            Return String.Empty

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A status may change only along fixed transitions from the current status, and an unchanged
    ''' status passes at once.
    ''' </summary>
    Private Function ValidarAlteracaoVendidoUnid(ByRef i As UnidadePerInfo, statusNovo As Byte, usrLogin As String) As String
        Try
            If i.Vendido_unid = statusNovo Then
                Return String.Empty
            End If

            ' Categ stays -1 when the category column is null, so the category check below passes.
            ' Otherwise the unit's current category is rechecked against its current status before
            ' the transition rules apply.
            Dim Categ As Integer = -1
            If Not i.IsColumnNull("NumCategStatus_unid") AndAlso Not Integer.TryParse(CStr(i.NumCategStatus_unid), Categ) Then
                Categ = i.NumCategStatus_unid
            End If

            Dim mensCateg = Me.ValidarCategoriaPorStatusPersonalizacao(i, Categ)
            If Not String.IsNullOrEmpty(mensCateg) Then
                Return mensCateg
            End If

            ' Statuses 0, 1 and 3 cannot move to any other value, and 4 and 5 may only swap with
            ' each other. Statuses outside the listed cases pass.
            Select Case i.Vendido_unid
                Case 0, 1, 3
                    Return String.Format("[{0}] - Não pode ser alterado para [{1}].", i.Vendido_unid, statusNovo)

                Case 4
                    If statusNovo <> 5 Then
                        Return String.Format("[{0}] - Não pode ser alterado para [{1}].", i.Vendido_unid, statusNovo)
                    End If

                Case 5
                    If statusNovo <> 4 Then
                        Return String.Format("[{0}] - Não pode ser alterado para [{1}].", i.Vendido_unid, statusNovo)
                    End If

                Case 6
                    ' For status 6 the allowed target comes from open proposals and reservations.
                    ' A result of 3 or 2 accepts any new status, while 0 allows only 0. So with no
                    ' proposal or reservation, changing 6 to 4 fails because 4 differs from 0.
                    Dim novoStatus As Byte = Me.BuscarStatusValidosPers(i)
                    If novoStatus = 2 OrElse novoStatus = 3 Then
                        novoStatus = statusNovo
                    End If

                    If (statusNovo <> novoStatus) Then
                        Return String.Format("[{0}] - Não pode ser alterado para [{1}].", i.Vendido_unid, statusNovo)
                    End If

                ' Statuses 7, 8 and 10 may change to any value only when the user holds the
                ' approval permission on GEPERPROD for the unit's company and obra. Otherwise the
                ' permission's own message is returned.
                Case 7, 8, 10
                    Dim Per As New GerPermissoes()
                    Dim v As New Comp.Seguranca.ValidadePermissao
                    v = Per.UsuarioPossuiPermissao(usrLogin, i.Empresa_unid, i.Obra_unid, "GEPERPROD", EnumPermissaoUAU.Autorizacao_Aprovacao)

                    If Not v.TemPermissao Then
                        Return v.MensValidacao
                    End If

            End Select

            Return String.Empty

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads only the UnidadeVendidaDacao_unid column of the personalization keyed by company,
    ''' product and number.
    ''' </summary>
    Public Function EraUnidadeDacao(Empresa_unid As Int16, Prod_unid As Integer, NumPer_unid As Integer) As Boolean
        Try
            Dim per As New UnidadePer
            per.Query.AddResultColumn("UnidadeVendidaDacao_unid")
            With per
                .Where.Empresa_unid.Value = Empresa_unid
                .Where.Prod_unid.Value = Prod_unid
                .Where.NumPer_unid.Value = NumPer_unid
                ' The three Where values are combined with AND, so only rows matching all of them
                ' are loaded.
                .Query.Load("AND")

                ' No row and a null flag both yield False, so missing data is treated the same as
                ' an unset flag.
                If .UAURecordset.RecordCount < 1 Then
                    Return False
                End If

                If IsDBNull(.UAURecordset.Fields("UnidadeVendidaDacao_unid").Value) Then
                    Return False
                End If
                Return per.UnidadeVendidaDacao_unid
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns 3 when the unit is an item of a proposal whose status is not 3, 4 or 5. Otherwise it
    ''' returns 2 when the unit has a reservation with status 1 or 5, and 0 if neither applies. MAX
    ''' over no rows gives NULL in a single row, so the query always returns one value.
    ''' </summary>
    Private Function BuscarStatusValidosPers(ByRef i As UnidadePerInfo) As Byte
        Try
            Dim SQL As String = String.Format("
SELECT CASE WHEN MAX(PropostaItens.Empresa_pit) IS NULL  
	        THEN (
	              SELECT CASE WHEN MAX(Reserva.Empresa_rsv) IS NULL 
	                          THEN 0
	                          ELSE 2
	                     END AS Valor
	               FROM   dbo.Reserva
	               WHERE  Reserva.Empresa_rsv = {0}
	                  AND Reserva.NumProd_rsv = {1}
	                  AND Reserva.NumPer_rsv  = {2}
	                  AND Reserva.Status_rsv IN (1, 5)
                 )
            ELSE 3
       END Valor
FROM   dbo.PropostaItens
INNER JOIN dbo.PropostaVenda
   ON  PropostaVenda.NumProp_pven = PropostaItens.NumProp_pit
WHERE  PropostaItens.Empresa_pit  = {3}
   AND PropostaItens.Prod_pit     = {4}
   AND PropostaItens.NumPer_pit   = {5}
   AND PropostaVenda.Status_pven NOT IN (3, 4, 5);", i.Empresa_unid, i.Prod_unid, i.NumPer_unid, i.Empresa_unid, i.Prod_unid, i.NumPer_unid)

            Using prov As New PropostaVenda
                With prov
                    If .LoadFromSqlRepository(SQL) Then
                        Return CByte(.DefaultView.Fields("Valor").Value)
                    End If
                End With
            End Using
            ' The fallback of 0 covers a load that reports no data.
            Return 0


        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ValidaDescricao(valor As String) As String
        Try
            ' Replaces single and double quotes with an acute accent, turns pipes and the
            ' character with code 144 into spaces, then trims. For " d'água|B " the result is
            ' d´água B.
            Return valor.Replace("'", "´").Replace("""", "´").Replace("|", " ").Replace(CStr(Chr(144)), " ").Trim()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the UPDATE text for one personalization keyed by company, product and number without
    ''' running it. An unknown field name returns an empty string.
    ''' </summary>
    Public Function AtualizarPersonalizacoesVendaVinculadas(empresa As Int16,
                                                            produto As Integer,
                                                            personalizacao As Integer,
                                                            novoValor As String,
                                                            nomeCampo As String) As String
        Try
            Dim UPDATE As String = String.Empty
            Select Case nomeCampo.ToUpper()
                ' A status change also sets the category to NULL, so the unit is not left pointing
                ' at a category of its previous status. Non-numeric input throws instead of
                ' producing invalid SQL.
                Case "VENDIDO_UNID"
                    Dim status As Integer
                    If Not Integer.TryParse(novoValor, status) Then
                        Throw New ArgumentException(String.Format("[{0}] - A coluna [Status] deverá ser preenchido com valor numérico.", novoValor), NameOf(novoValor))
                    End If

                    UPDATE = String.Format("
UPDATE dbo.UnidadePer
SET    UnidadePer.Vendido_unid        = {0},
       UnidadePer.NumCategStatus_unid = NULL
WHERE  UnidadePer.Empresa_unid = {1}
   AND UnidadePer.Prod_unid    = {2}
   AND UnidadePer.NumPer_unid  = {3};",
                        status, empresa, produto, personalizacao)

                Case "NUMCATEGSTATUS_UNID"
                    ' An empty value clears the category. Otherwise the number is reformatted with
                    ' the invariant culture so it is a plain integer literal, for example 07
                    ' becomes 7.
                    If String.IsNullOrEmpty(novoValor) Then
                        novoValor = "NULL"
                    Else
                        Dim categoria As Integer
                        If Not Integer.TryParse(novoValor, categoria) Then
                            Throw New ArgumentException(String.Format("[{0}] - A coluna [Categoria] deverá ser preenchida com valor numérico.", novoValor), NameOf(novoValor))
                        End If
                        novoValor = categoria.ToString(Globalization.CultureInfo.InvariantCulture)
                    End If

                    UPDATE = String.Format("
UPDATE dbo.UnidadePer
SET    UnidadePer.NumCategStatus_unid = {0}
WHERE  UnidadePer.Empresa_unid = {1}
   AND UnidadePer.Prod_unid    = {2}
   AND UnidadePer.NumPer_unid  = {3};",
                        novoValor, empresa, produto, personalizacao)

                Case "CODTIPPROD_UNID"
                    ' An empty value writes NULL, and other codes are quoted with their quotes
                    ' doubled, so A'1 becomes 'A''1'.
                    If String.IsNullOrEmpty(novoValor) Then
                        novoValor = "NULL"
                    Else
                        novoValor = String.Format("'{0}'", novoValor.Replace("'", "''"))
                    End If

                    UPDATE = String.Format("
UPDATE dbo.UnidadePer
SET    UnidadePer.CodTipProd_unid = {0}
WHERE  UnidadePer.Empresa_unid = {1}
   AND UnidadePer.Prod_unid    = {2}
   AND UnidadePer.NumPer_unid  = {3};",
                        novoValor, empresa, produto, personalizacao)
            End Select
            Return UPDATE

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
