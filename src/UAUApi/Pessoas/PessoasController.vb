' Web API actions that look up people, professions and legal-entity data and check phone numbers
' and addresses. Most actions create a GerPessoas, take a view or table from it, wrap it in a
' DataSet, and serialize it with Utilitarios.RetornaDataSetJson. The two search actions instead
' build parameterized SQL and run it through MetodosGerais.RetornaDataSet. When a search returns
' 100 rows or fewer, they write one LGPD audit entry per distinct person. Most actions send
' exceptions to ResponseHandler.ServerError, and no state is shared between actions because each
' builds its own objects per request.
Imports System.Data.OleDb
Imports Talledex.UAU.Comp
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Net.Http
Imports System.Web.Services
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Pessoas
Imports System.Text

Namespace Pessoas
    <RoutePrefix("api/v{version:apiVersion}/Pessoas")>
    Partial Public Class PessoasController
        Inherits ApiController
#Region "Consultar Pessoas"

        ''' <summary>
        ''' Lists people filtered by request.tipo_pessoa and request.status, always passing False as
        ''' the third argument. The rows are returned under the table name "Pessoas".
        ''' </summary>
        <Route("ConsultarPessoasPorTipo")>
        Public Function ConsultarPessoasPorTipo(request As ConsultarPessoasPorTipoRequest) As IHttpActionResult
            Dim PessoaAux As GerPessoas = Nothing
            Try
                ' The instance is created inside the Try, so a failing constructor is also turned
                ' into a ServerError response.
                PessoaAux = New GerPessoas
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(PessoaAux.ConsultarPessoasPorTipo(request.tipo_pessoa, request.status, False).DefaultView, "Pessoas"))
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            Finally

                ' The Finally runs even after the Return in the Try. It only clears the local
                ' reference and does not dispose the instance.
                If Not PessoaAux Is Nothing Then

                    PessoaAux = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' AllowAnonymous lets this action run without authorization. It returns the professions
        ''' matching request.status under the table name "Profissao".
        ''' </summary>
        <Route("ConsultarProfissoes")>
        <AllowAnonymous()>
        Public Function ConsultarProfissoes(request As ConsultarProfissoesRequest) As IHttpActionResult

            Try
                Dim pessoas As New GerPessoas
                Dim ds As New DataSet ' Conjunto de dados que contera as informacoes

                ' The view and the table name "Profissao" are handed to PreencherComRecordset,
                ' which loads them into the empty ds before serialization.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, pessoas.ConsultarProfissoes(request.status).DefaultView, "Profissao")

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Same flow as ConsultarProfissoes, but looks up a single profession by
        ''' request.codigo_profissao.
        ''' </summary>
        <Route("ConsultarProfissaoPorChave")>
        Public Function ConsultarProfissaoPorChave(request As ConsultarProfissaoPorChaveRequest) As IHttpActionResult

            Try
                Dim pessoas As New GerPessoas
                Dim ds As New DataSet ' Conjunto de dados que contera as informacoes

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, pessoas.ConsultarProfissaoChave(request.codigo_profissao).DefaultView, "Profissao")

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Rebuilds the person's phone list from the request in an in-memory PesTel repository. It
        ''' then asks GerPessoas whether d_d_d and numero_tel are valid against that list, and
        ''' returns the resulting EnumTelefonePessoa value.
        ''' </summary>
        <Route("ValidarTelefonePessoa")>
        Public Function ValidarTelefonePessoa(request As ValidarTelefonePessoaRequest) As IHttpActionResult

            Try
                Dim RepPesTel As New PesTel
                Dim PesTelInfo As PesTelInfo
                ' The request DataSet must hold a table named "PesTel" with columns ddd_tel,
                ' fone_tel, ram_tel, tipo_tel and principal_tel. If the table is missing, Tables
                ' returns Nothing, and the resulting exception ends in ServerError.
                For Each linha As DataRow In request.dspes_tel.Tables("PesTel").Rows
                    PesTelInfo = New PesTelInfo
                    ' Every row is assigned to request.codigo_pessoa, whatever owner the incoming
                    ' row carries.
                    PesTelInfo.Pes_tel = request.codigo_pessoa
                    ' ddd_tel and fone_tel are assigned without ToString and go through implicit
                    ' conversion. The next three columns use ToString, so a DBNull there becomes
                    ' an empty string.
                    PesTelInfo.Ddd_tel = linha("ddd_tel")
                    PesTelInfo.Fone_tel = linha("fone_tel")
                    PesTelInfo.Ram_tel = linha("ram_tel").ToString
                    PesTelInfo.Tipo_tel = linha("tipo_tel").ToString
                    PesTelInfo.Principal_tel = linha("principal_tel").ToString
                    RepPesTel.AddNew(PesTelInfo)
                    ' Clearing the filter after each insert leaves the repository's view
                    ' unfiltered, so every added row stays visible when the repository is passed
                    ' to the validation below.
                    RepPesTel.DefaultView.Filter = ""
                Next
                Dim PessoaAux As New GerPessoas
                ' A positive person code uses the overload that also receives the code. Zero or a
                ' negative code calls the overload without it.
                If request.codigo_pessoa > 0 Then

                    Return Me.Ok(Of GerPessoas.EnumTelefonePessoa)(PessoaAux.ValidarTelefonePessoa(request.d_d_d, request.numero_tel, RepPesTel, request.codigo_pessoa))

                Else

                    Return Me.Ok(Of GerPessoas.EnumTelefonePessoa)(PessoaAux.ValidarTelefonePessoa(request.d_d_d, request.numero_tel, RepPesTel))

                End If


            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Returns legal-entity data for request.codigopessoa_jur under the table name "PesJur".
        ''' </summary>
        <Route("ConsultarDadosPessoaJuridicaPorCodigo")>
        Public Function ConsultarDadosPessoaJuridicaPorCodigo(request As ConsultarDadosPessoaJuridicaPorCodigoRequest) As IHttpActionResult

            Try
                Dim pessoas As New GerPessoas
                Dim ds As New DataSet ' Conjunto de dados que contera as informacoes

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, pessoas.ConsultarPesJurCodigo(request.codigopessoa_jur).DefaultView, "PesJur")

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Returns the person row for request.codigo_pessoa under the table name "Pessoas".
        ''' </summary>
        <Route("ConsultarDadosPessoaPorCodigo")>
        Public Function ConsultarDadosPessoaPorCodigo(request As ConsultarDadosPessoaPorCodigoRequest) As IHttpActionResult

            Try
                Dim pessoas As New GerPessoas
                Dim ds As New DataSet ' Conjunto de dados que contera as informacoes

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, pessoas.ConsultarPessoasPorChave(request.codigo_pessoa).DefaultView, "Pessoas")

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Quick search. The value is split on '+' into terms, and each term is matched as a
        ''' substring against six columns. All terms and columns are ORed together.
        ''' </summary>
        <Route("BuscaRapidaPes")>
        Public Function BuscaRapidaPes(request As BuscaRapidaPesRequest) As IHttpActionResult

            Dim sCriterio As String = ""

            Try
                request.valor = Utilitarios.SubstituirAsteriscoPorPorcento(request.valor)

                Dim aValores() As String
                Dim i As Integer
                Dim ds As DataSet
                Dim sSql As String
                Dim oParameters() As SqlClient.SqlParameter

                ' RemoveEmptyEntries drops empty pieces, so "ana++silva" gives {"ana","silva"}. An
                ' empty value, or one made only of '+', gives an empty array.
                aValores = request.valor.Split({"+"c}, StringSplitOptions.RemoveEmptyEntries)

                ' LEFT JOIN to PesTel produces one row per phone. DISTINCT only removes identical
                ' rows, so a person with two phones appears twice. Only the address with Tipo_pend
                ' = 0 is joined. In the WHERE clause, Endereco_pend refers to the table column,
                ' not the concatenated alias.
                sSql = " Select DISTINCT Pessoas.*, PesEndereco.Endereco_pend + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '') AS Endereco_pend, " &
                                "PesEndereco.Bairro_pend, PesEndereco.Cidade_pend, PesEndereco.UF_pend, PesTel.fone_tel, PesTel.ddd_tel " &
                        "FROM Pessoas " &
                            "LEFT JOIN PesTel ON Pessoas.cod_pes = PesTel.pes_tel " &
                            "LEFT JOIN PesEndereco " &
                                "On Pessoas.cod_pes = PesEndereco.CodPes_pend " &
                                 "  AND PesEndereco.Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */ " &
                        "WHERE Tipo_pes IS NOT NULL"

                ' The parenthesis groups all the ORed column blocks so that together they form a
                ' single AND condition next to Tipo_pes IS NOT NULL.
                sSql &= " AND ("

                ' "CampoPerson" is a template token that is replaced by each real column name
                ' below. The first term always gets a placeholder.
                sCriterio &= " ( CampoPerson LIKE ? "


                ' Adds one more placeholder per extra term. With two terms the template becomes "(
                ' CampoPerson LIKE ? OR CampoPerson LIKE ? )".
                For i = LBound(aValores) + 1 To UBound(aValores)
                    If aValores(i) <> "" Then
                        sCriterio &= " OR CampoPerson LIKE ? "
                    End If
                Next

                sCriterio &= " )"

                ' The template is copied once per column, in the order Nome, Email, Cpf, Endereco,
                ' Cidade, UF. Two terms therefore give 12 placeholders: all name terms first, then
                ' all email terms, and so on.
                sSql &= Replace(sCriterio, "CampoPerson", "Nome_Pes")
                sSql &= " OR " & Replace(sCriterio, "CampoPerson", "Email_Pes")
                sSql &= " OR " & Replace(sCriterio, "CampoPerson", "Cpf_Pes")
                sSql &= " OR " & Replace(sCriterio, "CampoPerson", "Endereco_pend")
                sSql &= " OR " & Replace(sCriterio, "CampoPerson", "Cidade_pend")
                sSql &= " OR " & Replace(sCriterio, "CampoPerson", "UF_pend")

                sSql &= " ) ORDER BY nome_pes ASC"

                ' This name order must follow the column order of the Replace lines above. The ?
                ' placeholders carry no names, so values bind by array position.
                Dim oParam() As String = {"@NOME", "@EMAIL", "@CPF", "@ENDER", "@CIDADE", "@UF"}
                Dim sValor As String = ""
                Dim iAux As Integer = 0

                ' The array holds one slot per column and term (6 × 2 = 12 for two terms). Because
                ' empty pieces were already removed, the loop fills every slot.
                ReDim oParameters(oParam.Length * aValores.Length - 1)
                ' The outer loop runs over columns and the inner loop over terms, which reproduces
                ' the placeholder order in sSql.
                For j As Integer = 0 To oParam.GetLength(0) - 1
                    For k As Integer = 0 To aValores.GetLength(0) - 1
                        If aValores(k) <> "" Then
                            ' Each term is wrapped in % for a contains match, so "ana" becomes
                            ' "%ana%".
                            sValor = "%" & aValores(k) & "%"
                            oParameters(iAux) = New SqlClient.SqlParameter(oParam(j) & i, sValor)
                            iAux += 1
                        End If
                    Next
                Next

                ' CommandType.Text runs sSql as a plain statement, with oParameters bound to its
                ' placeholders.
                ds = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(sSql, oParameters, CommandType.Text)

                '----------------- INÍCIO DA AUDITORIA ---------------------
                '#20231010 Questão #281 | Auditoria implementada diretamente no método de busca rápida

                If ds.Tables(0).Rows.Count() > 100 Then
                    ' With more than 100 rows, the result is returned without writing any audit
                    ' entry.
                    Return Utilitarios.RetornaDataSetJson(ds)
                Else

                    ' ToTable(True, "Cod_Pes") keeps distinct person codes only. For example,
                    ' three phone rows for person 10 and one row for person 12 produce two log
                    ' entries.
                    Dim dtFiltered As DataTable = New DataView(ds.Tables(0)).ToTable(True, "Cod_Pes")
                    For Each row As DataRow In dtFiltered.Rows
                        ' A new LogAuditoriaLgpd is created for each person and disposed by the
                        ' Using as soon as its entry is written.
                        Using log As New LogAuditoriaLgpd
                            ' Each entry records a Consulta action in the CadastroPessoaAPI
                            ' context for that person's code.
                            log.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Consulta, (New TipoContexto).CadastroPessoaAPI, row("Cod_Pes"))
                        End Using
                    Next

                End If

                '----------------- FIM DA AUDITORIA ---------------------

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Advanced search. Each non-blank field adds one ANDed condition and fills its own
        ''' parameter slot. It also appends a readable description to request.criterio.
        ''' </summary>
        <Route("BuscaAvancadaPes")>
        Public Function BuscaAvancadaPes(request As BuscaAvancadaPesRequest) As IHttpActionResult
            ' params(5) declares six slots, indices 0 to 5. Slots for blank fields stay Nothing.
            ' Index order follows the order in which the conditions are appended below.
            Dim params(5) As SqlClient.SqlParameter
            Try

                ' Uses the same joins as the quick search but without DISTINCT, so people with
                ' several phones also return several rows.
                Dim sSql As New StringBuilder("SELECT Pessoas.*, PesEndereco.Endereco_pend + ' ' + ISNULL(PesEndereco.ComplEndereco_pend, '') AS Endereco_pend, PesEndereco.Bairro_pend, PesEndereco.Cidade_pend, PesEndereco.UF_pend, PesTel.fone_tel, PesTel.ddd_tel " &
                            "FROM Pessoas LEFT JOIN PesTel ON Pessoas.cod_pes = PesTel.pes_tel " &
                            "LEFT JOIN PesEndereco ON Pessoas.Cod_pes = PesEndereco.CodPes_pend " &
                            "  AND PesEndereco.Tipo_pend = 0 /* ENDEREÇO PRINCIPAL */ " &
                            " WHERE Tipo_pes IS NOT NULL ")
                Dim ds As DataSet

                ' Overwrites any incoming criterio with the start of the summary. Each filter
                ' below then adds text ending in " / ".
                request.criterio = "Critério(s) da pesquisa: "

                ' Trim is called on every field, so each must be non-null, though an empty string
                ' is accepted. A null field throws an exception that ends in ServerError.
                If request.nome.Trim <> "" Then
                    sSql.Append(" AND nome_pes LIKE ?")
                    request.criterio += "Nome contendo: " & request.nome.Trim & " / "
                    params(0) = New SqlClient.SqlParameter("@NOME", "%" & Utilitarios.SubstituirAsteriscoPorPorcento(request.nome.Trim) & "%")
                End If

                If request.endereco.Trim <> "" Then
                    sSql.Append(" AND Endereco_pend LIKE ?")
                    request.criterio += "Endereço contendo: " & request.endereco.Trim & " / "
                    params(1) = New SqlClient.SqlParameter("@END", "%" & Utilitarios.SubstituirAsteriscoPorPorcento(request.endereco.Trim) & "%")
                End If

                If request.email.Trim <> "" Then
                    sSql.Append(" AND email_pes LIKE ?")
                    request.criterio += "Email contendo: " & request.email.Trim & " / "
                    params(2) = New SqlClient.SqlParameter("@EMAIL", "%" & Utilitarios.SubstituirAsteriscoPorPorcento(request.email.Trim) & "%")
                End If

                If request.cpf.Trim <> "" Then
                    ' CPF and UF are compared for equality, with no % wrapping. The other fields
                    ' use LIKE with % on both sides.
                    sSql.Append(" AND cpf_pes = ?")
                    request.criterio += "CPF contendo: " & request.cpf.Trim & " / "
                    params(3) = New SqlClient.SqlParameter("@CPF", request.cpf.Trim)
                End If

                If request.uf.Trim <> "" Then
                    sSql.Append(" AND UF_pend = ?")
                    request.criterio += "Estado contendo: " & request.uf.Trim & " / "
                    params(4) = New SqlClient.SqlParameter("@UF", request.uf.Trim)
                End If

                If request.cidade.Trim <> "" Then
                    sSql.Append(" AND Cidade_pend LIKE ?")
                    request.criterio += "Cidade contendo: " & request.cidade.Trim & " / "
                    params(5) = New SqlClient.SqlParameter("@CIDADE", "%" & Utilitarios.SubstituirAsteriscoPorPorcento(request.cidade.Trim) & "%")
                End If

                ' Trimming removes the trailing space, and taking the original length minus 2 then
                ' drops the last character. "…Nome contendo: ana / " becomes "…Nome contendo: ana
                ' ". With no filters, "Critério(s) da pesquisa: " becomes "Critério(s) da
                ' pesquisa".
                request.criterio = Mid(request.criterio.Trim, 1, request.criterio.Length - 2)

                ' If every field is blank, no condition is added and the query returns every
                ' person whose Tipo_pes is not null.
                ds = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(sSql.ToString(), params, CommandType.Text)

                '----------------- INÍCIO DA AUDITORIA ---------------------

                If ds.Tables(0).Rows.Count() > 100 Then
                    ' Uses the same 100-row audit rule as the quick search: larger results skip
                    ' logging.
                    Return Utilitarios.RetornaDataSetJson(ds)
                Else

                    ' Logs one entry per distinct Cod_Pes, exactly as in BuscaRapidaPes.
                    Dim dtFiltered As DataTable = New DataView(ds.Tables(0)).ToTable(True, "Cod_Pes")
                    For Each row As DataRow In dtFiltered.Rows
                        Using log As New LogAuditoriaLgpd
                            log.GravarLog(Talledex.UAU.Seguranca.LGPD.enTipoAcao.Consulta, (New TipoContexto).CadastroPessoaAPI, row("Cod_Pes"))
                        End Using
                    Next

                End If

                '----------------- FIM DA AUDITORIA ---------------------

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Delegates to the BuscaPessoaPorLogin overload that takes request.loginportal, then
        ''' serializes the DataSet it returns.
        ''' </summary>
        <Route("BuscaPessoaPorLogin")>
        Public Function BuscaPessoaPorLogin(request As BuscaPessoaPorLoginRequest) As IHttpActionResult

            Try
                Return Utilitarios.RetornaDataSetJson(BuscaPessoaPorLogin(request.loginportal))

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Has no Try/Catch, so any exception bypasses ResponseHandler.ServerError and reaches the
        ''' Web API pipeline. No table name is passed to RetornaDataSet here.
        ''' </summary>
        <Route("BuscaPessoaComEnderecoPorLogin")>
        Public Function BuscaPessoaComEnderecoPorLogin(request As BuscaPessoaComEnderecoPorLoginRequest) As IHttpActionResult

            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerPessoas().ConsultarPessoasComEnderecoPorLoginPortal(request.loginportal).DefaultView))

        End Function

        ''' <summary>
        ''' The GerPessoas instance is created before the Try, so a failure in its constructor is
        ''' not handled by this method's Catch.
        ''' </summary>
        <Route("BuscaPessoaPorLoginUsuario")>
        Public Function BuscaPessoaPorLoginUsuario(request As BuscaPessoaPorLoginUsuarioRequest) As IHttpActionResult
            Dim PessoaAux As New GerPessoas
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(PessoaAux.ConsultarPessoasPorLoginUsuario(request.login_usuario).DefaultView))
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Passes the result of ConsultarPessoasAtivas straight to RetornaDataSet, without taking a
        ''' DefaultView first.
        ''' </summary>
        <Route("ConsultarPessoasAtivas")>
        Public Function ConsultarPessoasAtivas() As IHttpActionResult
            Dim PessoaAux As New GerPessoas
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(PessoaAux.ConsultarPessoasAtivas()))
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            End Try

        End Function

        ''' <summary>
        ''' Loads only the Cod_pes column for rows whose Login_pes equals request.loginportal. It
        ''' returns that code, or 0 when no row matches, and has no Try/Catch.
        ''' </summary>
        <Route("BuscaCodigoPessoaPorLogin")>
        Public Function BuscaCodigoPessoaPorLogin(request As BuscaCodigoPessoaPorLoginRequest) As IHttpActionResult

            Dim repositorioPessoas As New Talledex.UAU.Repositorio.Pessoas

            repositorioPessoas.Query.AddResultColumn(repositorioPessoas.ColumnNamesCOM.Cod_pes)

            repositorioPessoas.Where.Login_pes.Value = request.loginportal

            ' "AND" is the conjunction used to combine the Where conditions; only Login_pes is set
            ' here.
            repositorioPessoas.Query.Load("AND")

            If repositorioPessoas.RowCount > 0 Then
                Return Me.Ok(Of Integer)(repositorioPessoas.Cod_pes)
            Else
                Return Me.Ok(Of Integer)(0)
            End If

        End Function

        ''' <summary>
        ''' Searches by request.cpf_cnpj and request.data_nasc. It always passes EnumStatus.Ambos
        ''' instead of a status supplied by the caller.
        ''' </summary>
        <Route("ConsultarPessoasPorCPFCNPJDataNascimento")>
        Public Function ConsultarPessoasPorCPFCNPJDataNascimento(request As ConsultarPessoasPorCPFCNPJDataNascimentoRequest) As IHttpActionResult
            Dim PessoaAux As New GerPessoas
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(PessoaAux.ConsultarPessoasPorCPFCNPJDataNasc(request.cpf_cnpj, request.data_nasc, Talledex.UAU.Comp.EnumStatus.Ambos).DefaultView, "Pessoas"))
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            Finally

                If Not PessoaAux Is Nothing Then

                    PessoaAux = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Parameterless list of people returned by ConsultarPessoasComProspect, under the table
        ''' name "Pessoas".
        ''' </summary>
        <Route("ConsultarPessoasComProspect")>
        Public Function ConsultarPessoasComProspect() As IHttpActionResult
            Dim PessoaAux As New GerPessoas
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(PessoaAux.ConsultarPessoasComProspect.DefaultView, "Pessoas"))
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            Finally

                If Not PessoaAux Is Nothing Then

                    PessoaAux = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Parameterless list of people returned by ConsultarPessoaComEstruturaComissao, under the
        ''' table name "Pessoas".
        ''' </summary>
        <Route("ConsultarPessoaComEstruturaComissao")>
        Public Function ConsultarPessoaComEstruturaComissao() As IHttpActionResult
            Dim PessoaAux As New GerPessoas
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(PessoaAux.ConsultarPessoaComEstruturaComissao.DefaultView, "Pessoas"))
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            Finally

                If Not PessoaAux Is Nothing Then

                    PessoaAux = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Parameterless list of people returned by ConsultarPessoasComVendaAtiva, under the table
        ''' name "Pessoas".
        ''' </summary>
        <Route("ConsultarPessoasComVendaAtiva")>
        Public Function ConsultarPessoasComVendaAtiva() As IHttpActionResult
            Dim PessoaAux As New GerPessoas
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(PessoaAux.ConsultarPessoasComVendaAtiva.DefaultView, "Pessoas"))
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            Finally

                If Not PessoaAux Is Nothing Then

                    PessoaAux = Nothing
                End If
            End Try
        End Function


        ''' <summary>
        ''' Passes the five address parts to GerPessoas.ValidarEndereco. The string it returns is
        ''' sent back unchanged in an Ok response.
        ''' </summary>
        <Route("ValidarEndereco")>
        Public Function ValidarEndereco(request As ValidarEnderecoRequest) As IHttpActionResult
            Dim PessoaAux As New GerPessoas
            Try

                Return Me.Ok(Of String)(PessoaAux.ValidarEndereco(request.logradouro, request.numero_endereco, request.bairro, request.cidade, request.complemento))

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)

            Finally

                If Not PessoaAux Is Nothing Then

                    PessoaAux = Nothing

                End If

            End Try

        End Function

#End Region

    End Class
End Namespace
