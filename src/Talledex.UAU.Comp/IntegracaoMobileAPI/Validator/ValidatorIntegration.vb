' Assembles an AuthResponse from an ADODB recordset row for a user. RetornarAuthResponse copies
' the login and name and takes the person fields only for a positive code. It loads department and
' role rows through a SQL query and reads the database version from GerConfiguracoesUAU. The
' DataSet-based helpers read only the first row of the first table.
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.DTOs

Namespace IntegracaoMobileAPI.Validator
<ComVisible(False)> _
Public Class ValidatorIntegration

    Private Function RetornarDadosUsuario(ds As DataSet) As AuthUsuario
        Dim dto As New AuthUsuario()
        ' A DataSet with no tables yields Nothing, but a table with zero rows yields an
        ' AuthUsuario whose fields all stay Nothing.
        If ds.Tables.Count = 0 Then
            Return Nothing
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            dto.username = ds.Tables(0).Rows(0)("Login_usr")
            dto.nome = ds.Tables(0).Rows(0)("Nome_usr")
            dto.token = ds.Tables(0).Rows(0)("token")
        End If
        Return dto
    End Function

    Private Function RetornarDadosPessoa(ds As DataSet) As AuthPessoa

        Dim cod_pes As String = ""
        Dim repo As New Repositorio.Pessoas()
        Dim pessoa As New AuthPessoa

        ' With zero rows, cod_pes keeps its initial value and LoadByPrimaryKey still runs, whereas
        ' a DBNull code returns an empty AuthPessoa without touching the repository.
        If ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(ds.Tables(0).Rows(0)("CodPes_usr")) Then
                cod_pes = ds.Tables(0).Rows(0)("CodPes_usr")
            Else
                Return pessoa
            End If
        End If

        repo.LoadByPrimaryKey(cod_pes)
        pessoa.CodPes = repo.Cod_pes
        pessoa.NomePes = repo.Nome_pes

        Return pessoa

    End Function

    Private Function RetornarDadosDepartamento(username As String) As List(Of AuthDepartamento)
        Dim ds_departamentos As New List(Of AuthDepartamento)
        Dim dto As New AuthDepartamento
        Dim rsDepto As Recordset
        Dim sql As String
        Dim repoU As New Repositorio.Usuarios
        Try
            ' Each single quote in the username is doubled, so O'Neil becomes 'O''Neil' inside the
            ' literal. LEFT joins keep usrlot rows whose department or role has no match, which is
            ' why those columns are checked for DBNull.
            sql = $"SELECT u.Depto_ul as CodDepartamento, d.Descr_cad as DescDepartamento, u.Cargo_ul as CodCargo, c.Descr_cad as DescCargo
                    FROM usrlot As u
                        LEFT Join departamentos As d On d.Cod_cad = u.Depto_ul
                        LEFT Join cargos As c On c.Cod_cad = u.Cargo_ul
                    WHERE u.User_ul = '{Replace(username, "'", "''")}'"
            rsDepto = repoU.ExecuteSql(sql)
            Do While Not rsDepto.EOF
                ' A new object per row is needed because reusing one instance would make every
                ' list entry show the last row's values.
                dto = New AuthDepartamento()
                dto.CodDepartamento = rsDepto.Fields("CodDepartamento").Value
                If Not IsDBNull(rsDepto.Fields("DescDepartamento").Value) Then
                    dto.DescDepartamento = rsDepto.Fields("DescDepartamento").Value
                End If
                If Not IsDBNull(rsDepto.Fields("CodCargo").Value) Then
                    dto.CodCargo = rsDepto.Fields("CodCargo").Value
                End If
                If Not IsDBNull(rsDepto.Fields("DescCargo").Value) Then
                    dto.DescCargo = rsDepto.Fields("DescCargo").Value
                End If
                ds_departamentos.Add(dto)
                ' Without MoveNext, EOF never becomes true and the loop never ends.
                rsDepto.MoveNext()
            Loop
            ' A user with no usrlot rows gets an empty list, not Nothing.
            Return ds_departamentos
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarAuthResponse(user As Recordset) As AuthResponse

        Dim authU As New AuthUsuario()
        Dim auth_pessoa As New AuthPessoa
        Dim repoP As New Repositorio.Pessoas
        Dim aR As New AuthResponse

        authU.username = user.Fields("Login_usr").Value
        authU.nome = user.Fields("Nome_usr").Value

        'Pessoa
        If Not IsDBNull(user.Fields("CodPes_usr").Value) AndAlso user.Fields("CodPes_usr").Value > 0 Then

            ' AndAlso skips the numeric comparison when the code is DBNull. For a null or
            ' non-positive code, Pessoa keeps both fields as Nothing.
            auth_pessoa.CodPes = user.Fields("CodPes_usr").Value
            auth_pessoa.NomePes = user.Fields("Nome_pes").Value

        End If

        'Departamento
        Dim dados_departamento As New List(Of AuthDepartamento)
        dados_departamento = RetornarDadosDepartamento(authU.username)

        aR.Usuario = authU
        aR.Pessoa = auth_pessoa
        aR.Departamentos = dados_departamento
        aR.VersaoBD = RetornarVersaoBD()
        ' Errors from the department query are rethrown rather than producing a "False" response.
        aR.Sucesso = "True"
        aR.Mensagem = ""

        Return aR
    End Function

    Public Function RetornarVersaoBD() As String

        Dim ger_config As New GerConfiguracoesUAU
        Return ger_config.ConsultarVersaoBD

    End Function

End Class
End Namespace
