' Serves user data to the mobile API layer: lookups delegated to GerUsuarios, GerObras and
' GerPermissoes and mapped to DTO lists, paged listings, one user's details, an edit-permission
' test and a user update. The direct queries are T-SQL text built with each string argument's
' single quotes doubled, then run through an ItensCotServ_temp instance and either mapped with
' ToList or read from an ExecuteSql recordset. The paged listings share one scheme: ROW_NUMBER
' numbers the filtered rows, COUNT(*) OVER() repeats their total on each row, an outer WHERE keeps
' one page, and TotalPage comes from the first row. No state is kept between calls.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.Usuarios
    ''' <summary>
    ''' ComVisible(False) keeps this class out of the COM type library even when the assembly itself
    ''' is exposed to COM.
    ''' </summary>
    <ComVisible(False)>
    Public Class UsuariosIntegration

#Region "LOTAÇÃO DO USUÁRIO"
        ''' <summary>
        ''' Delegates the query to GerUsuarios.ConsultarDepartamentosECargosPorUsuario and converts
        ''' whatever it returns with ToList(Of UsuarioLotacaoDTO); any failure goes back to the
        ''' caller.
        ''' </summary>
        Public Function GetLotacaoUsuario(usuario As String) As List(Of DTOs.UsuarioLotacaoDTO)
            Try
                Dim lista As New List(Of DTOs.UsuarioLotacaoDTO)
                Dim cls As New GerUsuarios
                Dim rep As New UsrLot
                lista = cls.ConsultarDepartamentosECargosPorUsuario(usuario).ToList(Of DTOs.UsuarioLotacaoDTO)()

                Return lista
            Catch ex As Exception
                Throw ex
            End Try
        End Function
#End Region

#Region "EMPRESAS OBRAS USUARIO"
        ''' <summary>
        ''' Asks GerObras for the rows linked to the login and converts them to
        ''' GetEmpresasObrasUsuarioDTO; with no Try block, errors reach the caller directly.
        ''' </summary>
        Public Function GetEmpresasObrasUsuario(usuario As String) As List(Of DTOs.GetEmpresasObrasUsuarioDTO)
            Dim lista As New List(Of DTOs.GetEmpresasObrasUsuarioDTO)
            Dim classe As New GerObras
            Dim repositorio As New Obras
            lista = classe.ConsultarObrasEmpresasPorUsuario(usuario, 0).ToList(Of DTOs.GetEmpresasObrasUsuarioDTO)()

            Return lista
        End Function
#End Region

#Region "EMPRESAS USUARIO"
        ''' <summary>
        ''' Same shape as GetEmpresasObrasUsuario, but calls GerObras.ConsultarEmpresasDoUsuario and
        ''' maps to GetEmpresasUsuarioDTO.
        ''' </summary>
        Public Function GetEmpresasUsuario(usuario As String) As List(Of DTOs.GetEmpresasUsuarioDTO)
            Dim lista As New List(Of DTOs.GetEmpresasUsuarioDTO)
            Dim classe As New GerObras
            Dim repositorio As New ObrUsr
            lista = classe.ConsultarEmpresasDoUsuario(usuario).ToList(Of DTOs.GetEmpresasUsuarioDTO)()

            Return lista
        End Function
#End Region

#Region "Consulta Usuario Programa Permissao"
        ''' <summary>
        ''' GerPermissoes produces the result for the program, access level, company and work, and
        ''' ObrUsr.ToList maps it into LoginDTO rows; the bare Throw keeps the original stack trace.
        ''' </summary>
        Public Function ConsultaUsuariosProgramaPermissao(programa As String, acesso As Integer, empresa As Integer, obra As String) As List(Of DTOs.LoginDTO)
            Dim repositorio As New ObrUsr
            Dim cls As New GerPermissoes
            Dim lista As New List(Of DTOs.LoginDTO)
            Try
                lista = repositorio.ToList(Of DTOs.LoginDTO)(cls.ConsultaUsuariosPorPermissaoObra(programa, acesso, empresa, obra))

            Catch ex As Exception
                Throw
            End Try

            Return lista
        End Function
#End Region

#Region "LISTAR EMPRESAS / OBRAS PAGINADA"
        Public Function ListarEmpresasObrasPorUsuario(Empresa As String, Obra As String, Uf As String, page As Integer, pageSize As Integer, usuario As String, Optional filtroPreciso As Boolean = False) As Commons.DTOs.ListaEmpresaObraPaginadaDTO

            Try
                Dim limitadoPorEmpresa As String = ""

                Dim sql As String = ""
                ' Each string argument sits inside a SQL literal with its single quotes doubled,
                ' so a value like a'b becomes a''b and the literal still ends where intended.
                sql = $"

                        DECLARE @page as int
                        SET @page = {page - 1}
                        DECLARE @pageSize as int
                        SET @pageSize = {pageSize}

                        SELECT *
                        FROM
                        (
                            SELECT [Codigo_emp] AS codigoEmpresa, 
                                   [Desc_emp] AS descricaoEmpresa, 
                                   [Cod_obr] AS codigoObra,	
                                   [Descr_obr] AS descricaoObra,
                                   [Obras].[uf_obr] AS UF,
                                   ROW_NUMBER() OVER(ORDER BY Codigo_emp, Desc_emp, Cod_obr, Descr_obr ASC) AS RowN, 
                                   COUNT(*) OVER() AS Total

                            FROM Obras 
                            INNER JOIN   [Empresas]  AS [Empresas]  ON  [Obras].[Empresa_obr] = [Empresas].[Codigo_emp]  
                            INNER JOIN   [ObrUsr]  AS [ObrUsr]  ON  [Obras].[Cod_obr] = [ObrUsr].[Obr_uo]  AND  [Obras].[Empresa_obr] = [ObrUsr].[Emp_uo] 
 
                            WHERE  [ObrUsr].[Usr_uo] = '{Replace(usuario, "'", "''")}'
                            AND ( [Obras].[Status_obr] < 1  OR  [Obras].[Status_obr] = 3 )
                            "

                ' Exact mode compares Codigo_emp and Cod_obr for equality; otherwise Empresa and
                ' Obra may each match either the code or the description anywhere in the text.
                If filtroPreciso Then
                    sql &= $"
                            AND ( [Codigo_emp] = '{Replace(Empresa, "'", "''")}')
                            AND ( [Cod_obr] = '{Replace(Obra, "'", "''")}')
                            "
                Else
                    sql &= $"
                            AND ( [Codigo_emp] LIKE '%{Replace(Empresa, "'", "''")}%' OR [Desc_emp] LIKE '%{Replace(Empresa, "'", "''")}%')
                            AND ( [Cod_obr] LIKE '%{Replace(Obra, "'", "''")}%' OR [Descr_obr] LIKE '%{Replace(Obra, "'", "''")}%')
                            "
                End If

                ' This block closes the inner query, so it must stay last, and Uf is a substring
                ' match in both modes. The outer WHERE keeps rows 1+pageSize*page through
                ' pageSize*(page+1): page 3 with pageSize 10 gives @page 2 and rows 21 to 30.
                sql &= $"
                            AND ( ISNULL([Obras].[uf_obr], '') LIKE '%{Replace(Uf, "'", "''")}%')
                        ) as A 
                        WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page
                       "

                ' ItensCotServ_temp is used here only to run the assembled SQL and convert the
                ' rows to EmpresaObraPaginadaDTO.
                Dim rep As New ItensCotServ_temp
                Dim lista As New Commons.DTOs.ListaEmpresaObraPaginadaDTO
                lista.Lista = rep.ToList(Of Commons.DTOs.EmpresaObraPaginadaDTO)(sql)

                lista.Page = page

                ' Every row carries the same Total, so the first row is enough: Total 25 with
                ' pageSize 10 gives Ceiling(2.5) = 3 pages. An empty result, including a page past
                ' the end, reports one page.
                If lista.Lista.Count > 0 Then
                    lista.TotalPage = Math.Ceiling(lista.Lista(0).Total / pageSize)
                Else
                    lista.TotalPage = 1
                End If

                Return lista
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "RetornaUsuario"
        ''' <summary>
        ''' Reads one user together with the group description, the linked person's name and the
        ''' WIdioma setting as Idioma; the LEFT JOINs keep the user row when any of those is absent,
        ''' leaving its columns NULL.
        ''' </summary>
        Public Function RetornaUsuario(login As String) As Commons.DTOs.DadosUsuarioDTO
            Dim sql As Object
            sql = $"
                        SELECT 
                            Login_usr, UsuarioAD_usr, Nome_usr, 
                            Grupo_usr, GruposDeUsuario.Descr_cad, 
                            CodPes_usr, Pessoas.nome_pes,
                            Email_usr, Status_usr, 
                            RepresentaGrupo_usr, RepresentaDepartamento_Usr, UsarSeguranca_Usr,
                            DataCad_usr, DataAlt_usr, DataloginUau_usr,
                            Valor_cfg AS Idioma
                        FROM Usuarios 
                        LEFT JOIN Pessoas ON Pessoas.cod_pes = Usuarios.CodPes_usr 
                        LEFT JOIN GruposDeUsuario ON GruposDeUsuario.cod_cad = Usuarios.Grupo_usr
                        LEFT JOIN ConfigUsuarios ON Usuarios.Login_usr = ConfigUsuarios.Usuario_cfg AND ConfigUsuarios.Configuracao_cfg = 'WIdioma'
                        WHERE Login_usr = '{Replace(login, "'", "''")}'
                        "

            ' The login is matched exactly. Only the first row is returned, and Nothing when no user
            ' has that login.
            Dim lista As List(Of Commons.DTOs.DadosUsuarioDTO) = New ItensCotServ_temp().ToList(Of Commons.DTOs.DadosUsuarioDTO)(sql)
            If lista.Count = 0 Then
                Return Nothing
            End If
            Return lista(0)

        End Function
#End Region

#Region "LISTAR USUARIOS"
        ''' <summary>
        ''' Paged search of users whose login or name contains searchText, returned as
        ''' Codigo/Descricao pairs and ordered by login then name; paging and TotalPage work as in
        ''' ListarEmpresasObrasPorUsuario.
        ''' </summary>
        Public Function ListarUsuarios(usuario As String, searchText As String, page As Integer, pageSize As Integer) As Commons.DTOs.ListaPessoasPaginadaDTO
            Dim sql As Object
            sql = $"
                        DECLARE @page as int
                        SET @page = {page - 1}
                        DECLARE @pageSize as int
                        SET @pageSize = {pageSize}

                        SELECT *
                        FROM
                        (
                            SELECT 
                                Login_usr AS Codigo, Nome_usr AS Descricao,
                                ROW_NUMBER() OVER(ORDER BY Login_usr, Nome_usr ASC) AS RowN, 
                                COUNT(*) OVER() AS Total
                            FROM Usuarios 
                            LEFT JOIN Pessoas ON Pessoas.cod_pes = Usuarios.CodPes_usr 
                            LEFT JOIN GruposDeUsuario ON GruposDeUsuario.cod_cad = Usuarios.Grupo_usr 
                            LEFT JOIN ConfigUsuarios ON Usuarios.Login_usr = ConfigUsuarios.Usuario_cfg AND ConfigUsuarios.Configuracao_cfg = 'WIdioma' 
                            WHERE Login_usr LIKE '%{Replace(searchText, "'", "''")}%' OR Nome_usr LIKE '%{Replace(searchText, "'", "''")}%'
                        ) as A 
                        WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page
                       "

            Dim repItens As New ItensCotServ_temp
            Dim listaRetorno As New Commons.DTOs.ListaPessoasPaginadaDTO
            listaRetorno.Lista = repItens.ToList(Of Commons.DTOs.PessoaDTO)(sql)

            listaRetorno.Page = page

            If listaRetorno.Lista.Count > 0 Then
                listaRetorno.TotalPage = Math.Ceiling(listaRetorno.Lista(0).Total / pageSize)
            Else
                listaRetorno.TotalPage = 1
            End If

            Return listaRetorno
        End Function
        ''' <summary>
        ''' Grants editing to the login root in any letter case, even with no Usuarios row; any
        ''' other login needs a row whose UsarSeguranca_Usr equals "1", so an unknown login gets
        ''' False.
        ''' </summary>
        Public Function PermissaoEditar(usuario As String) As Boolean
            Dim repItens As New ItensCotServ_temp
            Dim sql As Object
            sql = $"SELECT UsarSeguranca_Usr FROM Usuarios WHERE Login_usr = '{Replace(usuario, "'", "''")}'"

            Dim rs As UAUADODB.Recordset = New UAUADODB.Recordset
            rs = repItens.ExecuteSql(sql)

            If rs.EOF Then
                Return usuario.ToLower() = "root"
            End If
            rs.MoveFirst()
            ' Or does not short-circuit, so the field is read for root too; this point is reached
            ' only when a row exists, so MoveFirst has left a current record.
            If usuario.ToLower() = "root" Or rs.Fields("UsarSeguranca_Usr").Value = "1" Then
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region "LISTAR PESSOAS"
        ''' <summary>
        ''' Paged search of people by code or name.
        ''' </summary>
        Public Function ListarPessoas(usuario As String, searchText As String, page As Integer, pageSize As Integer) As Commons.DTOs.ListaPessoasPaginadaDTO
            ' Uses the same page window and TotalPage rule as the other listings; cod_pes is
            ' compared with LIKE, so searching 12 also matches codes such as 112 and 1203.
            Dim sql As Object
            sql = $"
                        DECLARE @page as int
                        SET @page = {page - 1}
                        DECLARE @pageSize as int
                        SET @pageSize = {pageSize}

                        SELECT *
                        FROM
                        (
                            SELECT cod_pes AS Codigo, nome_pes AS Descricao,
                            ROW_NUMBER() OVER(ORDER BY cod_pes, nome_pes ASC) AS RowN,
                            COUNT(*) OVER() AS Total
                            FROM Pessoas
                            WHERE (cod_pes LIKE '%{Replace(searchText, "'", "''")}%' OR nome_pes LIKE '%{Replace(searchText, "'", "''")}%')

                        ) as A 
                        WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page
                       "

            Dim repItens As New ItensCotServ_temp
            Dim listaRetorno As New Commons.DTOs.ListaPessoasPaginadaDTO
            listaRetorno.Lista = repItens.ToList(Of Commons.DTOs.PessoaDTO)(sql)

            listaRetorno.Page = page

            If listaRetorno.Lista.Count > 0 Then
                listaRetorno.TotalPage = Math.Ceiling(listaRetorno.Lista(0).Total / pageSize)
            Else
                listaRetorno.TotalPage = 1
            End If

            Return listaRetorno
        End Function
#End Region

#Region "LISTAR GRUPOS"
        ''' <summary>
        ''' Searches user groups by code or description, aliased Codigo and Descricao so the
        ''' people-list DTOs can carry groups; unlike the other listings it takes no login.
        ''' </summary>
        Public Function ListarGrupos(searchText As String, page As Integer, pageSize As Integer) As Commons.DTOs.ListaPessoasPaginadaDTO
            Dim sql As Object
            sql = $"
                        DECLARE @page as int
                        SET @page = {page - 1}
                        DECLARE @pageSize as int
                        SET @pageSize = {pageSize}

                        SELECT *
                        FROM
                        (
                            SELECT Cod_cad AS Codigo, Descr_Cad AS Descricao,
                            ROW_NUMBER() OVER(ORDER BY Cod_cad, Descr_Cad ASC) AS RowN, 
                            COUNT(*) OVER() AS Total
                            FROM GruposDeUsuario
                            WHERE Cod_cad LIKE '%{Replace(searchText, "'", "''")}%' OR Descr_Cad LIKE '%{Replace(searchText, "'", "''")}%'
                        ) as A 
                        WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page
                       "

            Dim repItens As New ItensCotServ_temp
            Dim listaRetorno As New Commons.DTOs.ListaPessoasPaginadaDTO
            listaRetorno.Lista = repItens.ToList(Of Commons.DTOs.PessoaDTO)(sql)

            listaRetorno.Page = page

            If listaRetorno.Lista.Count > 0 Then
                listaRetorno.TotalPage = Math.Ceiling(listaRetorno.Lista(0).Total / pageSize)
            Else
                listaRetorno.TotalPage = 1
            End If

            Return listaRetorno
        End Function
#End Region


#Region "EDITAR USUARIO"
        ''' <summary>
        ''' Updates name, group, person, e-mail, status and the UsarSeguranca flag of an existing
        ''' login. When a status check finds rows, it returns a message listing them and writes
        ''' nothing.
        ''' </summary>
        Public Function editarUsuario(Login As String, Nome As String, Grupo As String, Pessoa As Integer,
                                      Email As String, Status As Boolean, UsarSeguranca As Boolean) As String
            Dim sql As String
            Dim repItens As New ItensCotServ_temp
            Dim rep As New Repositorio.Usuarios
            Dim repInfo As New UsuariosInfo
            Dim rs As UAUADODB.Recordset = New UAUADODB.Recordset

            ' Loads the stored row so its Status_usr, 1 or 0, can be compared with the requested
            ' Status; the checks below run only when that value changes and Status is True.
            rep.LoadByPrimaryKey(Login)
            'User deixou de estar ativo
            If rep.GetInfoData().Status_usr <> CShort(IIf(Status, 1, 0)) Then
                'Validação de User status inativo:
                'Caso o user esteja vinculado a um dos deptartamentos que consta em um contrato, 
                'não poderá ser inativo
                If Status = True Then
                    ' Finds contracts tied to any department the login is assigned to in UsrLot.
                    sql = $" SELECT ContratosDepartamentos.Empresa_contdep, 
                                     ContratosDepartamentos.CodCont_contdep,
                                     Contratosdepartamentos.CodDep_contdep
                             FROM UsrLot 
                             INNER JOIN ContratosDepartamentos ON Contratosdepartamentos.CodDep_contdep = Depto_ul 
                             WHERE User_ul = '{Replace(Login, "'", "''")}'"

                    rs = repItens.ExecuteSql(sql)
                    'Usuário possui relação com algum departamento de um ou mais contratos
                    If rs.RecordCount <> 0 Then
                        ' Entries are joined with ", ", so two rows give "Empresa: 1 Departamento:
                        ' 4 Contrato: 9, Empresa: 1 Departamento: 5 Contrato: 9".
                        Dim txt As String = ""
                        rs.MoveFirst()
                        While (rs.EOF = False)
                            If txt <> "" Then
                                txt &= ", "
                            End If
                            txt &= $"Empresa: {rs.Fields("Empresa_contdep").Value} Departamento: {rs.Fields("CodDep_contdep").Value} Contrato: {rs.Fields("CodCont_contdep").Value}"
                            rs.MoveNext()
                        End While
                        Return $"O Usuario {Login} não pode ser inativado. Ele está vinculado em departamentos que estão vinculados a um ou mais contratos de material/serviço: {txt}"
                    End If

                    'Validação:
                    'Caso o USU_APROV no APSIM esteja vinculado no User que esta sendo alterado o Status para inativo,
                    'não é permitido a alteração,
                    'haja vista que o usuário já realizou aprovações em simulações.
                    sql = $" SELECT DISTINCT AprovacaoSimulacao.Empresa_apsim, AprovacaoSimulacao.NumCot_apsim, AprovacaoSimulacao.NumSim_apsim
                             FROM AprovacaoSimulacao 
                             INNER JOIN Simulacoes ON Empresa_sml = AprovacaoSimulacao.Empresa_apsim 
                                                      AND Simulacoes.Numero_Sml = AprovacaoSimulacao.NumSim_apsim 
                                                      AND Simulacoes.NumCot_sml = AprovacaoSimulacao.NumCot_apsim 
                             WHERE UsrAprov_apsim = '{Replace(Login, "'", "''")}'
                             AND Aprovada_Sml = 0"

                    ' Reached only when the contract query found no rows; lists the distinct
                    ' approvals by this login whose simulation still has Aprovada_Sml = 0, in the
                    ' same entry format.
                    rs = repItens.ExecuteSql(sql)
                    'Usuário possui relação com alguma simulação pendente
                    If rs.RecordCount <> 0 Then
                        Dim txt As String = ""
                        rs.MoveFirst()
                        While (rs.EOF = False)
                            If txt <> "" Then
                                txt &= ", "
                            End If
                            txt &= $"Empresa: {rs.Fields("Empresa_Apsim").Value} Cotação: {rs.Fields("NumCot_Apsim").Value} Simulação: {rs.Fields("NumSim_Apsim").Value}"
                            rs.MoveNext()
                        End While
                        Return $"O Usuario {Login} não pode ser inativado. Ele está vinculado em simulações de compra, onde realizou uma ou mais aprovações para a simulação: {txt}"
                    End If
                End If
            End If

            Dim dataAtual As DateTime = DateTime.Now

            ' Every SET line but the last ends in a comma, so a new column must go before
            ' DataAlt_usr or the comma must move.
            Dim strSql As New System.Text.StringBuilder
            With strSql
                .AppendLine(" UPDATE Usuarios")
                .AppendLine($" SET Nome_usr = '{Replace(Nome, "'", "''")}',")
                ' An empty Grupo or a Pessoa of 0 writes NULL instead of a value.
                .AppendLine(IIf(Grupo <> "", $"     Grupo_usr = '{Replace(Grupo, "'", "''")}',", "     Grupo_usr = NULL, "))
                .AppendLine(IIf(Pessoa <> 0, $"     CodPes_usr = '{Pessoa}',", "     CodPes_usr = NULL, "))
                .AppendLine($"     Email_usr = '{Replace(Email, "'", "''")}',")
                .AppendLine($"     Status_usr = '{IIf(Status, "1", "0")}',")
                .AppendLine($"     UsarSeguranca_Usr = '{UsarSeguranca}',")
                ' Only the date is stored, built from Year, Month and Day without zero padding, so
                ' month 3 appears as -3- in the literal.
                .AppendLine($"     DataAlt_usr = '{dataAtual.Year}-{dataAtual.Month}-{dataAtual.Day}'")
                .AppendLine($" WHERE Login_usr = '{Replace(Login, "'", "''")}'")
            End With

            ' Reached when no check ran or both found no rows; callers get an empty string here
            ' and the message text when a check blocks the change.
            rs = repItens.ExecuteSql(strSql.ToString())

            Return ""
        End Function

#End Region

    End Class
End Namespace
