Imports Talledex.UAU.Repositorio

''' <summary>
''' Consultas que devolvem as próprias entidades das tabelas de configuração.
''' </summary>
Partial Public Class GerConfiguracoesUAU

    Public Function ConsultarConfigGeraisPorChave(ByVal item As String, ByVal configuracao As String) As ConfigGerais
        Dim cfgGerais As New ConfigGerais
        cfgGerais.LoadByPrimaryKey(configuracao, item)
        Return cfgGerais
    End Function

    Public Function ConsultarConfigEmpresaPorChave(ByVal empresa As Short, ByVal codTipo As Short, ByVal configuracao As String, ByVal tipo As Byte) As ConfigEmpresas
        Dim cfgEmpresas As New ConfigEmpresas
        cfgEmpresas.LoadByPrimaryKey(empresa, codTipo, configuracao, tipo)
        Return cfgEmpresas
    End Function

    Public Function ConsultarConfigUsuariosPorChave(ByVal configuracao As String, ByVal usuario As String) As ConfigUsuarios
        Dim cfgUsuarios As New ConfigUsuarios
        cfgUsuarios.LoadByPrimaryKey(configuracao, usuario)
        Return cfgUsuarios
    End Function

End Class
