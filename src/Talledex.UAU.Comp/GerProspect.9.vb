' Handles prospects: it searches them with filters and paging, finds a prospect's responsible
' person, copies prospect documents into person documents, checks whether a person's type may
' change, and validates a prospect before it is saved. The search builds a Prospect query, adds
' filter conditions from the search mode, state and sort order, loads it once to get the filtered
' total, and then runs paging SQL built around the same query. The document copy reads the
' prospect's documents, maps each supported type onto a PessoasDocInfo and writes each one through
' GerPessoas. The save validation checks the permission first, then runs the validators in a fixed
' order and returns the first message that is not empty.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text.RegularExpressions
Imports System.Text

Partial Public Class GerProspect


#Region "Broker de Prospect"
    ''' <summary>
    ''' Returns one page of prospects and passes the number of rows that match the filters, not the
    ''' page size, back through totalRegistros as a string. With an empty valorPesquisar no search
    ''' filter is added, and with an empty strUFProsp no state filter is added.
    ''' </summary>
    Public Function ConsultarProspectsComFiltroEPaginacao(ByVal EnumOpcao As EnumOpcaoConsProsp,
                                                       ByVal EnumOpVisao As EnumVisaoProsp,
                                                       ByVal EnumBuscarPor As EnumBuscarPor,
                                                       ByVal blnSemResponsavel As Boolean,
                                                       ByVal strUFProsp As String,
                                                       ByVal strCodResp As String,
                                                       ByVal valorPesquisar As String,
                                                       ByVal qtdRegistros As Short,
                                                       ByVal numPagina As Integer,
                                                       ByRef totalRegistros As String,
                                                       ByVal orderBy As String,
                                                       ByVal blnTodosProspects As Boolean) As Recordset

        Dim rpProspect As New Prospect
        Try
            ' The base query, with the view, responsible-person and no-responsible options, comes
            ' from MontarObjetoProspectUAUWeb. The filters below are added on top of it.
            rpProspect = MontarObjetoProspectUAUWeb(EnumOpcao, strCodResp, EnumOpVisao, blnSemResponsavel, blnTodosProspects)
            If Not String.IsNullOrEmpty(valorPesquisar) Then
                'Adiciona filtros aos parâmetros se existirem
                Select Case EnumBuscarPor
                    Case EnumBuscarPor.NomeProspect
                        rpProspect.Where.Nome_ppt.Operator = WhereParameter.Operand.Like
                        rpProspect.Where.Nome_ppt.UseParameter = False
                        ' UseParameter is False, so the text goes straight into the SQL. Single
                        ' quotes are doubled to keep the literal closed. No wildcards are added
                        ' here, so any Like pattern must come in valorPesquisar.
                        rpProspect.Where.Nome_ppt.Value = "'" & valorPesquisar.ToString.Replace("'", "''") & "'"
                    Case EnumBuscarPor.TelefoneProspect
                        Dim rpProspTel As New ProspectTel
                        ' The phone condition sits on a ProspectTel column, so an inner join on
                        ' Num_ppt = NumProsp_ptl is needed first. A prospect that has several
                        ' matching phones can then appear more than once.
                        rpProspect.Joins.Add("ProspectTel", JoinParameter.enumJoinType.Inner)
                        rpProspect.Joins.Item("ProspectTel").Num_ppt.JoinColumn = "NumProsp_ptl"
                        rpProspTel.Where.Fone_ptl.Operator = WhereParameter.Operand.Like
                        rpProspTel.Where.Fone_ptl.Value = "'" & valorPesquisar.ToString.Replace("'", "''") & "'"
                        rpProspTel.Where.Fone_ptl.UseParameter = False
                        rpProspect.Query.AddWhereParemeter(rpProspTel.Where.Fone_ptl)
                    Case EnumBuscarPor.CPFProspect
                        rpProspect.Where.CPF_ppt.Operator = WhereParameter.Operand.Like
                        rpProspect.Where.CPF_ppt.UseParameter = False
                        rpProspect.Where.CPF_ppt.Value = "'" & valorPesquisar.ToString.Replace("'", "''") & "'"
                    Case EnumBuscarPor.DtCadastro
                        ' valorPesquisar must be "start|end" with each part in dd/mm/yyyy form. A
                        ' missing "|" or "/" makes the index reads below throw.
                        Dim array As New ArrayList(valorPesquisar.Split(CChar("|")))
                        Dim dtcadast As New ArrayList(array(0).ToString.Replace("'", "").Trim().Split(CChar("/")))
                        Dim dtMai As New ArrayList(array(1).ToString.Replace("'", "").Trim().Split(CChar("/")))
                        rpProspect.Where.DataCad_ppt.Operator = WhereParameter.Operand.Between
                        ' Each date is rebuilt as month/day/year. For example "dd/mm/yyyy" becomes
                        ' 'mm/dd/yyyy'. The upper bound is written into the same literal value as
                        ' a second comparison on Prospect.DataCad_ppt.
                        rpProspect.Where.DataCad_ppt.Value = "'" & dtcadast(1) & "/" & dtcadast(0) & "/" & dtcadast(2) & "'" & " AND Prospect.DataCad_ppt <= " & "'" & dtMai(1) & "/" & dtMai(0) & "/" & dtMai(2) & "'"
                        rpProspect.Where.DataCad_ppt.UseParameter = False
                    Case EnumBuscarPor.DtUltAcomp
                        'Filtro por data de ultimo contato
                        Dim rpProsp_Acomp As New ProspectAcomp
                        Dim rpProsp_Acomp2 As New ProspectAcomp
                        ' Same "date|date" format as DtCadastro. The first date feeds the Between
                        ' condition and the second a separate "<=" condition, and both are added to
                        ' the prospect query.
                        Dim arrayDataAGora As New ArrayList(valorPesquisar.Split(CChar("|")))
                        ' The same day/month swap is done here, and single quotes are stripped
                        ' rather than doubled before the date parts go into the SQL.
                        Dim dtAcomp As New ArrayList(arrayDataAGora(0).ToString.Replace("'", "").Trim().Split(CChar("/")))
                        rpProsp_Acomp.Where.DataAcomp_ppa.Operator = WhereParameter.Operand.Between
                        rpProsp_Acomp.Where.DataAcomp_ppa.Value = "'" & dtAcomp(1) & "/" & dtAcomp(0) & "/" & dtAcomp(2) & "'"
                        rpProsp_Acomp.Where.DataAcomp_ppa.UseParameter = False
                        Dim dtAcomp2 As New ArrayList(arrayDataAGora(1).ToString.Replace("'", "").Trim().Split(CChar("/")))
                        rpProsp_Acomp2.Where.DataAcomp_ppa.Operator = WhereParameter.Operand.LessThanOrEqual
                        rpProsp_Acomp2.Where.DataAcomp_ppa.Value = "'" & dtAcomp2(1) & "/" & dtAcomp2(0) & "/" & dtAcomp2(2) & "'"
                        rpProsp_Acomp2.Where.DataAcomp_ppa.UseParameter = False
                        ' Both conditions come from ProspectAcomp instances but are added to the
                        ' prospect query, so the generated SQL has to reach the DataAcomp_ppa
                        ' column through the base query.
                        rpProspect.Query.AddWhereParemeter(rpProsp_Acomp.Where.DataAcomp_ppa)
                        rpProspect.Query.AddWhereParemeter(rpProsp_Acomp2.Where.DataAcomp_ppa)
                End Select
            End If
            'Retorna os prospects de acordo com a uf pressionada.
            If Not String.IsNullOrEmpty(strUFProsp) Then
                Dim rpProspectEndereco As New ProspectEndereco

                ' The state filter is also inlined as a literal with its quotes doubled, and it is
                ' added to the prospect query from a separate ProspectEndereco instance.
                rpProspectEndereco.Where.UF_pend.Value = "'" & strUFProsp.Replace("'", "''") & "'"
                rpProspectEndereco.Where.UF_pend.UseParameter = False

                rpProspect.Query.AddWhereParemeter(rpProspectEndereco.Where.UF_pend)
            End If


            'Quando o EnumOpcao for visão geral, a ordenação chega nula.
            If String.IsNullOrEmpty(orderBy) Then
                ' Num_ppt ASC is the fallback sort, so paging always has an order to build on.
                orderBy = "Num_ppt ASC"
            End If

            'A ordenação é montada direto no sql, então só aceita nomes de colunas e direções.
            If Not Regex.IsMatch(orderBy, "^[\w\.\s,\[\]]+$") Then
                orderBy = "Num_ppt ASC"
            End If

            ' This load runs the filtered query before Top is set in
            ' MontarConsultaSimulandoPaginacao, so RowCount holds the full total. That paging
            ' method also relies on this RowCount to size the middle TOP.
            rpProspect.Query.Load()

            ' The paging SQL is run with the query's own parameters, so conditions left
            ' parameterized in the base query still get their values.
            totalRegistros = CType(rpProspect.RowCount, String)
            'Carrega e sempre pega os registros do inicio da página
            Return rpProspect.ExecuteSqlParameter(MontarConsultaSimulandoPaginacao(qtdRegistros, numPagina, rpProspect, orderBy), rpProspect.Query.QueryParameters)
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Criado este método para a paginação do SqlServer.
    ''' <summary>
    ''' Monta a consulta simulando o comportamento da paginaçao.
    ''' </summary>
    ''' <param name="qtdRegistros">Quantidade de registros exibidos por página.</param>
    ''' <param name="numPagina">Número da página a ser paginada.</param>
    ''' <param name="rpProspect">Instância da classe Prospect.</param>
    ''' <param name="orderBy">Método utilizado para ordernar os dados.</param>
    ''' <returns>Retorno uma string com o sql para a ser executado.</returns>
    Private Function MontarConsultaSimulandoPaginacao(qtdRegistros As Integer, numPagina As Integer, rpProspect As Prospect, orderBy As String) As String

        Try
            ' Three nested SELECTs are built. The inner query is the filtered query limited by Top
            ' and in the requested order. The middle query takes that many rows from its end in
            ' the flipped order. The outer query restores the requested order.
            Dim query As New StringBuilder()

            ' Top is set only after the count in ConsultarProspectsComFiltroEPaginacao has run, so
            ' totalRegistros holds the full filtered total. Example: 20 per page and page 3 give
            ' Top 60, the middle query keeps rows 41 to 60, and the outer query puts them back in
            ' order. The middle query takes only the rows left after the pages before: with 50
            ' rows, page 3 keeps 10, rows 41 to 50.
            rpProspect.Query.Top = qtdRegistros * numPagina 'Multiplica a quantidade de registros exibidos com a página selecionada.

            query.AppendLine("SELECT * ")
            query.AppendLine("FROM   ( ")
            ' If the page is past the end the count drops to zero. For example 50 rows, 20 per
            ' page and page 4 give 50 - 60 = -10, so TOP 0 and an empty page.
            query.AppendLine("           SELECT TOP " & Math.Max(0, Math.Min(qtdRegistros, rpProspect.RowCount - qtdRegistros * (numPagina - 1))) & "* ")
            query.AppendLine("           FROM   ( ")
            ' GenerateSQL runs after Top was set above, so the inner query returns only the first
            ' qtdRegistros * numPagina rows.
            query.AppendLine("                      " & rpProspect.Query.GenerateSQL() & " ")
            query.AppendLine("                         ORDER BY ")
            query.AppendLine("                            " & orderBy)
            query.AppendLine("                  ) AS Result ")
            query.AppendLine("         ORDER BY ")
            Dim vQuery As String
            ' The middle query reads the page's rows from the end by flipping the direction.
            If (orderBy.Contains("DESC")) Then 'Como sempre é realizada a consulta das primeiras páginas até as últimas, é necessária trocar o sort.
                vQuery = Replace(orderBy, "DESC", "ASC")
            Else
                vQuery = Replace(orderBy, "ASC", "DESC")
            End If
            query.AppendLine("               " & vQuery)
            query.AppendLine("       ) AS Result ")
            ' The outer ORDER BY uses the original orderBy, so the page comes back in the order
            ' the caller asked for.
            query.AppendLine("ORDER BY ")
            query.AppendLine("    " & orderBy)

            Return query.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns CodPesRespons_ppt for the prospect whose Num_ppt equals codProspect, or -1 when no
    ''' such prospect exists. Only that column is loaded.
    ''' </summary>
    Public Function RetornarResponsavelProspect(ByVal codProspect As Integer) As Integer
        Try
            Dim rpProspect As New Prospect
            rpProspect.Query.AddResultColumn("CodPesRespons_ppt")
            rpProspect.Where.Num_ppt.Operator = WhereParameter.Operand.Equal
            rpProspect.Where.Num_ppt.Value = codProspect
            rpProspect.Query.Load()
            ' Checking EOF first keeps the column from being read from an empty recordset.
            If Not rpProspect.UAURecordset.EOF Then
                Return rpProspect.CodPesRespons_ppt
            Else
                Return -1
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the person-document list from the prospect's documents and saves each entry through
    ''' GerPessoas.GravarPessoasDoc. When carregaInfo is True each entry starts from the document of
    ''' the same type the person already has.
    ''' </summary>
    Public Sub MigraDadosProspectDocParaPessoasDoc(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal usuarioLogado As String, ByVal carregaInfo As Boolean)
        Try
            Dim lista As New List(Of PessoasDocInfo)
            Dim gerPessoa As New GerPessoas
            lista = MontaListaObjetosProspectDocParaPessoasDoc(codProspect, codPessoa, carregaInfo) 'Pode ser utilizado PesDocInfo da pessoa ou criar um novo

            ' When the prospect has no documents of a supported type, nothing is written.
            If lista.Count > 0 Then
                For Each PessaDocInfo In lista
                    gerPessoa.GravarPessoasDoc(PessaDocInfo, usuarioLogado, False)
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Walks the prospect's document rows and converts each one whose Tipo_ppd is 1, 2, 3 or 4 into
    ''' a PessoasDocInfo for codPessoa. Rows of any other type are skipped, so the list can be
    ''' shorter than the number of document rows.
    ''' </summary>
    Public Function MontaListaObjetosProspectDocParaPessoasDoc(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal UtilizarPesDocInfoDaPessoa As Boolean) As List(Of PessoasDocInfo)
        Try
            Dim rpProspectDoc As New ProspectDoc
            Dim lista As New List(Of PessoasDocInfo)
            Dim gerPessoa As New GerPessoas

            rpProspectDoc = Me.ConsultarDocumentosProspect(codProspect)

            ' MoveNext sits outside the Select so that skipped rows still move the cursor forward.
            ' Without it the loop would not end.
            Do While Not rpProspectDoc.DefaultView.EOF
                Select Case rpProspectDoc.Tipo_ppd
                    Case 1 'Identidade
                        lista.Add(PreparaInfoDocPessoas(rpProspectDoc.GetInfoData, codPessoa, 1, UtilizarPesDocInfoDaPessoa))
                    Case 4 'CNH
                        lista.Add(PreparaInfoDocPessoas(rpProspectDoc.GetInfoData, codPessoa, 4, UtilizarPesDocInfoDaPessoa))
                    Case 3 'Titulo
                        lista.Add(PreparaInfoDocPessoas(rpProspectDoc.GetInfoData, codPessoa, 3, UtilizarPesDocInfoDaPessoa))
                    Case 2 'Carteira de Trabalho
                        lista.Add(PreparaInfoDocPessoas(rpProspectDoc.GetInfoData, codPessoa, 2, UtilizarPesDocInfoDaPessoa))
                End Select

                rpProspectDoc.MoveNext()
            Loop

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Maps one prospect document onto a person document of type codTipoDoc. UF_Doc,
    ''' OrgaoEmissor_Doc, DataEmissao_Doc, Registro_Doc, Tipo_Doc and CodPes_Doc are set on every
    ''' call. DataValidade_Doc is set only for types 3 and 4.
    ''' </summary>
    Private Function PreparaInfoDocPessoas(ByVal oProspectDocInfo As ProspectDocInfo, ByVal codPessoa As Integer, ByVal codTipoDoc As Integer, ByVal carregarInfo As Boolean) As PessoasDocInfo
        Try
            Dim PessaDocInfo As New PessoasDocInfo
            Dim rpPessoasDoc As New PessoasDoc
            Dim gerPessoa As New GerPessoas

            ' When carregarInfo is True and the person already has a document of this type, that
            ' record is the base, so fields this method does not set keep their saved values.
            ' Otherwise a new PessoasDocInfo is filled.
            If carregarInfo Then 'Poder ser carregado a partir dos objeto PessoasDocInfo existentes na Pessoa ou pode ser passado um novo objeto informações
                rpPessoasDoc = gerPessoa.ConsultaPessoaDocPorTipoDocumento(codPessoa, codTipoDoc)
                If rpPessoasDoc.RowCount > 0 Then
                    PessaDocInfo = rpPessoasDoc.GetInfoData
                End If
            End If

            With PessaDocInfo
                If oProspectDocInfo.IsColumnNull("UfDoc_ppd") Then
                    .SetColumnNull("UF_Doc")
                Else
                    .UF_Doc = oProspectDocInfo.UfDoc_ppd
                End If

                ' A null issuing body becomes an empty string, while a null state or issue date
                ' marks the target column as null.
                If oProspectDocInfo.IsColumnNull("OrgaoEmissor_ppd") Then
                    .OrgaoEmissor_Doc = String.Empty
                Else
                    .OrgaoEmissor_Doc = oProspectDocInfo.OrgaoEmissor_ppd
                End If

                If oProspectDocInfo.IsColumnNull("DataDoc_ppd") Then
                    .SetColumnNull("DataEmissao_Doc")
                Else
                    .DataEmissao_Doc = oProspectDocInfo.DataDoc_ppd
                End If

                ' For types 1 and 2 the validity date is left alone. A record loaded above keeps
                ' whatever validity it already had.
                Select Case codTipoDoc
                    Case 4, 3
                        If oProspectDocInfo.IsColumnNull("DataValidade_ppd") Then
                            .SetColumnNull("DataValidade_Doc")
                        Else
                            .DataValidade_Doc = oProspectDocInfo.DataValidade_ppd
                        End If

                    Case Else
                        'não validar a data de validade
                End Select


                ' These three fields are assigned with no null check, and they override any loaded
                ' values, so the result always belongs to codPessoa with the requested type.
                .Registro_Doc = oProspectDocInfo.Registro_ppd
                .Tipo_Doc = codTipoDoc
                .CodPes_Doc = codPessoa
            End With

            Return PessaDocInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when changing the person's type from bytTipoPesOrig to bytTipoPesNew is blocked
    ''' by a link, and appends one line of explanation for each blocking check to MensagemRetorno.
    ''' The existing message text is kept, not cleared.
    ''' </summary>
    Private Function ValidaRepresentanteFuncionarioPessoa(ByVal codPessoa As Integer, ByVal bytTipoPesNew As Byte, ByVal bytTipoPesOrig As Byte, ByRef MensagemRetorno As String) As Boolean
        Dim pessoaInfo As New PessoasInfo
        Dim gerPessoa As New GerPessoas
        Dim blnPossuiVinculo As Boolean
        Dim rpCapacitacaoRH As New CapacitacaoRH
        Dim rpPesJurRepresentante As New PesJurRepresentante
        Try
            blnPossuiVinculo = False
            ' Only a change from 0 to 1 checks CapacitacaoRH. Any row for the person there means
            ' the person is an employee.
            If bytTipoPesOrig = 0 And bytTipoPesNew = 1 Then
                With rpCapacitacaoRH
                    .Query.AddResultExpression("Pessoas.*")
                    .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                    .Joins.Item("Pessoas").CodPes_CapRH.JoinColumn = "Cod_pes"
                    .Where.CodPes_CapRH.Value = codPessoa
                    .Query.Distinct = True
                    .Query.AddOrderBy("Nome_pes", WhereParameter.Dir.ASC)
                    .Query.Load()
                End With
                If rpCapacitacaoRH.RowCount > 0 Then
                    MensagemRetorno = MensagemRetorno & "Não será possível alterar o tipo da pessoa, pois a mesma é um funcionário." & vbCrLf
                    blnPossuiVinculo = True
                End If
            End If

            ' If the type does not change, no representative check runs.
            If bytTipoPesOrig <> bytTipoPesNew Then
                Select Case bytTipoPesOrig
                    Case 0
                        ' For a person that was type 0, each legal entity it represents is listed
                        ' by code and Nome_pes, sorted by name.
                        With rpPesJurRepresentante
                            .Query.AddResultColumn("CodPesJur_pjr")
                            .Query.AddResultColumn("Nome_pes")
                            .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                            .Joins.Item("Pessoas").CodPesJur_pjr.JoinColumn = "Cod_pes"
                            .Where.CodPesFis_pjr.Value = codPessoa
                            .Query.AddOrderBy("Nome_pes", WhereParameter.Dir.ASC)
                            .Query.Load()
                        End With
                        If rpPesJurRepresentante.RowCount > 0 Then
                            MensagemRetorno = MensagemRetorno & "Não será possível alterar o tipo da pessoa, pois está pessoa é representante da(s) seguinte(s) pessoa(s) jurídica(s): " & vbCrLf
                            blnPossuiVinculo = True
                            Do While Not rpPesJurRepresentante.DefaultView.EOF
                                MensagemRetorno = MensagemRetorno & " - " & rpPesJurRepresentante.CodPesJur_pjr.ToString & "  " & rpPesJurRepresentante.DefaultView.Fields("Nome_pes").Value & vbCrLf
                                rpPesJurRepresentante.MoveNext()
                            Loop
                        End If
                    ' For a person that was type 1, any row naming it as the legal entity blocks
                    ' the change, because, as the message says, a type 0 person cannot keep
                    ' representatives.
                    Case 1
                        rpPesJurRepresentante.Where.CodPesJur_pjr.Value = codPessoa
                        rpPesJurRepresentante.Query.Load()
                        If rpPesJurRepresentante.RowCount > 0 Then
                            blnPossuiVinculo = True
                            MensagemRetorno = MensagemRetorno & "Não será possível alterar o tipo da pessoa, pois se alterar o tipo da pessoa para 0 - Física, a mesma não poderá ter representante. Os representantes vinculados a esta pessoa deve ser excluídos." & vbCrLf
                        End If
                End Select
            End If

            Return blnPossuiVinculo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when every check passes. Otherwise it returns the first failing
    ''' message, and no later checks run after that point.
    ''' </summary>
    Public Function ValidarGravarProspect(ByVal login As String,
                                          ByVal prospectInfo As ProspectInfo,
                                          ByVal prospectEnderecoCobrancaInfo As ProspectEnderecoInfo,
                                          ByVal prospectFisInfo As ProspectFisInfo,
                                          ByVal prospectEnderecoPrincipaInfo As ProspectEnderecoInfo,
                                          ByVal prospectEnderecoComercialInfo As ProspectEnderecoInfo,
                                          ByVal prospectInteresseInfo As ProspectInteresseInfo,
                                          ByVal prospectInteresseProdutos As ProspectInteresseProduto,
                                          ByVal prospectInteresseBairros As ProspectInteresseBairro,
                                          Optional ByVal permitirResponsavelSemEstrutura As Boolean = False,
                                          Optional ByVal listaProspectDocumentos As List(Of ProspectDocInfo) = Nothing) As String
        Dim strMensagem As String = String.Empty
        Dim gerUsuario As New GerUsuarios
        Dim gerPessoa As New GerPessoas
        Dim rpProspect As New Prospect
        Dim gerMail As New GerMailInterno
        Dim gerPermissao As New GerPermissoes
        Try
            ' A Num_ppt above zero is taken as an existing prospect, so the change permission on
            ' CRPROSPECT is checked. Otherwise the insert permission is checked.
            If prospectInfo.Num_ppt > 0 Then
                If Not gerPermissao.PossuiPermissao(login, "CRPROSPECT", EnumPermissaoUAU.Alteracao) Then
                    strMensagem = "O usuário de login [" & login & "] não possui permissão para alteração no cadastro do prospect."
                    Return strMensagem
                End If
            Else
                If Not gerPermissao.PossuiPermissao(login, "CRPROSPECT", EnumPermissaoUAU.Inclusao) Then
                    strMensagem = "O usuário de login [" & login & "] não possui permissão para inclusão do prospect."
                    Return strMensagem
                End If
            End If

            ' The validators run in a fixed order: prospect data, individual data, main address,
            ' billing address, commercial address, interest, products, neighborhoods, then
            ' documents. The user sees the message from the first one that fails.
            strMensagem = ValidaGravacaoDadosProspect(prospectInfo, permitirResponsavelSemEstrutura)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            strMensagem = ValidaGravacaoDadosProspectFis(prospectFisInfo)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            strMensagem = ValidaGravacaoDadosProspectEndereco(prospectEnderecoPrincipaInfo, EnumTipoEndereco.Principal)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            ' The billing address is checked twice: first its text fields through
            ' GerPessoas.ValidarEndereco, then the prospect-specific address rules.
            strMensagem = gerPessoa.ValidarEndereco(prospectEnderecoCobrancaInfo.Endereco_pend, prospectEnderecoCobrancaInfo.NumEnd_pend, prospectEnderecoCobrancaInfo.Bairro_pend, prospectEnderecoCobrancaInfo.Cidade_pend, prospectEnderecoCobrancaInfo.ComplEndereco_pend)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            strMensagem = ValidaGravacaoDadosProspectEndereco(prospectEnderecoCobrancaInfo, EnumTipoEndereco.Cobranca)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            strMensagem = ValidaGravacaoDadosProspectEnderecoComercial(prospectInfo, prospectEnderecoComercialInfo)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            strMensagem = ValidaGravacaoDadosProspectInteresse(prospectInteresseInfo, login, prospectInfo)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            strMensagem = ValidaGravacaoDadosProspectInteresseProdutos(prospectInteresseProdutos)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            strMensagem = ValidaGravacaoDadosProspectInteresseBairros(prospectInteresseBairros)
            If Not String.IsNullOrEmpty(strMensagem) Then
                Return strMensagem
            End If

            ' A documents list that is Nothing or empty skips document validation.
            If Not IsNothing(listaProspectDocumentos) AndAlso listaProspectDocumentos.Count > 0 Then
                strMensagem = ValidaGravacaoDadosDocumentosProspect(listaProspectDocumentos)
                If Not String.IsNullOrEmpty(strMensagem) Then
                    Return strMensagem
                End If
            End If

            ' When execution reaches here, strMensagem holds the last validator's empty result, so
            ' the caller gets an empty string.
            Return strMensagem
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class
