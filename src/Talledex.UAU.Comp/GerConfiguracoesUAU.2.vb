''' <summary>
''' Consultas que devolvem as próprias entidades das tabelas de configuração.
''' </summary>
Partial Public Class GerConfiguracoesUAU

    Public Function ConsultarConfigGeraisPorChave(ByVal item As String, ByVal configuracao As String) As ConfigGerais
        Dim cfgGerais As New ConfigGerais
        cfgGerais.LoadByPrimaryKey(configuracao, item)
        Return cfgGerais
    End Function

    Public Function ConsultarConfigEmpresaPorChave(ByVal empresa As Short, ByVal codTipo As Short, ByVal configuracao As String, Optional ByVal tipo As Byte = 0) As ConfigEmpresas
        Dim cfgEmpresas As New ConfigEmpresas
        cfgEmpresas.LoadByPrimaryKey(empresa, codTipo, configuracao, tipo)
        Return cfgEmpresas
    End Function

    Public Function ConsultarConfigUsuariosPorChave(ByVal configuracao As String, ByVal usuario As String) As ConfigUsuarios
        Dim cfgUsuarios As New ConfigUsuarios
        cfgUsuarios.LoadByPrimaryKey(configuracao, usuario)
        Return cfgUsuarios
    End Function

    ''' <summary>
    ''' The ConfigGerais rows of the setting, whatever their item.
    ''' </summary>
    Public Function ConsultaTodosConfigGerais(ByVal configuracao As String) As ConfigGerais
        Dim cfgGerais As New ConfigGerais
        cfgGerais.Where.Configuracao_cfg.Value = configuracao
        cfgGerais.Query.Load()
        Return cfgGerais
    End Function

    ''' <summary>
    ''' True when some ConfigGerais row holds the setting.
    ''' </summary>
    Public Function RetornaExisteConfig(ByVal configuracao As String) As Boolean
        Return ConsultaTodosConfigGerais(configuracao).RowCount > 0
    End Function

    ''' <summary>
    ''' The ConfigEmpresas rows of the company for the settings of the list, given as quoted names
    ''' separated by commas ('A', 'B').
    ''' </summary>
    Public Function ConsultarConfigEmpresas(ByVal empresa As Short, ByVal configuracoes As String) As ConfigEmpresas
        Dim cfgEmpresas As New ConfigEmpresas
        With cfgEmpresas.Where
            .CodEmp_cfg.Value = empresa
            .Configuracao_cfg.Operator = WhereParameter.Operand.In_
            .Configuracao_cfg.Value = configuracoes
        End With
        cfgEmpresas.Query.Load("AND")
        Return cfgEmpresas
    End Function

End Class
