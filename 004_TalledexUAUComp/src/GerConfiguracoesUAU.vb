Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' Consulta e grava as configurações do UAU: gerais (ConfigGerais), por empresa (ConfigEmpresas)
''' e por usuário (ConfigUsuarios).
''' </summary>
Public Class GerConfiguracoesUAU
    Implements IDisposable

#Region " Enumeradores "

    Public Enum EnumModulos
        SUPRIMENTOS = 1
        CRM = 2
        FINANCEIRO = 3
        FISCAL = 4
        FOLHA = 5
        NEWORCA = 6
        OBRAS = 7
        PATRIMONIO = 8
        SEGURANÇA = 9
        SGQ = 10
        SHOPPING = 11
        VENDAS = 12
        VIABILIDADE = 13
        PROUAU = 14
    End Enum

    Public Enum CategoriaConfiguracao
        ConfGeral
    End Enum

    Public Enum ConfiguracoesGerais
        wcaminhofoto
        wcaminhoanexoatenduauweb
        wcontroleanexosuauweb
    End Enum

#End Region

#Region " ConfigGerais "

    ''' <summary>
    ''' Retorna o valor da configuração geral, ou valorPadrao quando ela não existe.
    ''' </summary>
    Public Function ConsultarConfigGerais(ByVal item As String, ByVal configuracao As String, Optional ByVal valorPadrao As String = "") As String
        Using cfgGerais As ConfigGerais = ConsultarConfigGeraisPorChave(item, configuracao)
            If cfgGerais.RowCount = 0 Then
                Return valorPadrao
            End If
            Return cfgGerais.s_Valor_cfg
        End Using
    End Function

    Public Function ConsultarConfigGerais(ByVal item As CategoriaConfiguracao, ByVal configuracao As String, Optional ByVal valorPadrao As String = "") As String
        Return ConsultarConfigGerais(item.ToString(), configuracao, valorPadrao)
    End Function

    Public Function ConsultarConfigGerais(ByVal item As CategoriaConfiguracao, ByVal configuracao As ConfiguracoesGerais, Optional ByVal valorPadrao As String = "") As String
        Return ConsultarConfigGerais(item.ToString(), configuracao.ToString(), valorPadrao)
    End Function

    Public Function ConsultarConfigGeraisPorChave(ByVal item As String, ByVal configuracao As String) As ConfigGerais
        Dim cfgGerais As New ConfigGerais
        cfgGerais.LoadByPrimaryKey(configuracao, item)
        Return cfgGerais
    End Function

    ''' <summary>
    ''' Inclui a configuração geral, ou altera o valor da que já existe.
    ''' </summary>
    Public Sub GravarConfigGerais(ByVal item As String, ByVal configuracao As String, ByVal valor As String, Optional ByVal blnTransacao As Boolean = True)
        Dim info As New ConfigGeraisInfo(item, configuracao, valor)
        Using cfgGerais As ConfigGerais = ConsultarConfigGeraisPorChave(item, configuracao)
            If blnTransacao Then TransactionMgr.ThreadTransactionMgr().BeginTransaction()
            Try
                If cfgGerais.RowCount = 0 Then
                    cfgGerais.Insert(info)
                Else
                    cfgGerais.Alter(info)
                End If
                If blnTransacao Then TransactionMgr.ThreadTransactionMgr().CommitTransaction()
            Catch ex As Exception
                If blnTransacao Then TransactionMgr.ThreadTransactionMgr().RollbackTransaction()
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Casas decimais de quantidade e preço unitário (WQtdeCasasDec e WPreUnitCasasDec).
    ''' </summary>
    Public Function ObterConfiguracaoDeCasasDecimais() As CasaDecimal
        Dim casaDecimal As New CasaDecimal
        Dim qtde As String = ConsultarConfigGerais("ConfGeral", "WQtdeCasasDec", "")
        Dim preco As String = ConsultarConfigGerais("ConfGeral", "WPreUnitCasasDec", "")
        If IsNumeric(qtde) Then casaDecimal.Qtde = CByte(qtde)
        If IsNumeric(preco) Then casaDecimal.Preco = CByte(preco)
        Return casaDecimal
    End Function

    ''' <summary>
    ''' Versão do banco de dados: a da última atualização registrada em HistoricoVersoesBD.
    ''' </summary>
    Public Function ConsultarVersaoBD() As String
        Using historico As New HistoricoVersoesBD
            historico.Query.AddOrderBy("DataAtualizacao_hvbd", WhereParameter.Dir.DESC)
            historico.Query.Load()
            If historico.RowCount = 0 Then
                Return String.Empty
            End If
            Return historico.DefaultView.Fields("VersaoBD_hvbd").Value.ToString()
        End Using
    End Function

#End Region

#Region " ConfigEmpresas "

    Public Function ConsultarConfigEmpresaPorChave(ByVal empresa As Short, ByVal codTipo As Short, ByVal configuracao As String, ByVal tipo As Byte) As ConfigEmpresas
        Dim cfgEmpresas As New ConfigEmpresas
        cfgEmpresas.LoadByPrimaryKey(empresa, codTipo, configuracao, tipo)
        Return cfgEmpresas
    End Function

    ''' <summary>
    ''' Retorna o valor da configuração da empresa, ou valorPadrao quando ela não existe.
    ''' </summary>
    Public Function ConsultaConfigEmpresa(ByVal empresa As Short, ByVal configuracao As String, Optional ByVal valorPadrao As String = "") As String
        Using cfgEmpresas As ConfigEmpresas = ConsultarConfigEmpresaPorChave(empresa, 0, configuracao, 0)
            If cfgEmpresas.RowCount = 0 Then
                Return valorPadrao
            End If
            Return cfgEmpresas.s_Valor_cfg
        End Using
    End Function

#End Region

#Region " ConfigUsuarios "

    Public Function ConsultarConfigUsuariosPorChave(ByVal configuracao As String, ByVal usuario As String) As ConfigUsuarios
        Dim cfgUsuarios As New ConfigUsuarios
        cfgUsuarios.LoadByPrimaryKey(configuracao, usuario)
        Return cfgUsuarios
    End Function

    Private Function ConsultarConfigUsuarios(ByVal configuracao As String, ByVal usuario As String, ByVal valorPadrao As String) As String
        Using cfgUsuarios As ConfigUsuarios = ConsultarConfigUsuariosPorChave(configuracao, usuario)
            If cfgUsuarios.RowCount = 0 Then
                Return valorPadrao
            End If
            Return cfgUsuarios.Valor_cfg & ""
        End Using
    End Function

    Public Sub GravarConfigUsuarios(ByVal configuracao As String, ByVal usuario As String, ByVal valor As String)
        Dim info As New ConfigUsuariosInfo
        info.Configuracao_cfg = configuracao
        info.Usuario_cfg = usuario
        info.Valor_cfg = valor
        Using cfgUsuarios As ConfigUsuarios = ConsultarConfigUsuariosPorChave(configuracao, usuario)
            If cfgUsuarios.RowCount = 0 Then
                cfgUsuarios.Insert(info)
            Else
                cfgUsuarios.Alter(info)
            End If
        End Using
    End Sub

    Public Function ObterMoedaAtiva(ByVal usuario As String) As String
        Return ConsultarConfigUsuarios("WMoedaAtiva", usuario, "0")
    End Function

    Public Function GetMoedaAtiva(ByVal usuario As String) As String
        Return ObterMoedaAtiva(usuario)
    End Function

    Public Function TentativasLogon(ByVal usuario As String) As Byte
        Dim valor As String = ConsultarConfigUsuarios("WTentativasLogon", usuario, "0")
        Return If(IsNumeric(valor), CByte(valor), CByte(0))
    End Function

    Public Sub GravarTentativasLogon(ByVal usuario As String, ByVal tentativas As Byte)
        GravarConfigUsuarios("WTentativasLogon", usuario, tentativas.ToString())
    End Sub

    Public Function UltimasSenhasUtilizadas(ByVal usuario As String) As String
        Return ConsultarConfigUsuarios("WUltimasSenhas", usuario, "")
    End Function

    ''' <summary>
    ''' Com acrescentar, a senha é juntada às já gravadas (separadas por ";"); senão, senhas
    ''' substitui o valor gravado.
    ''' </summary>
    Public Sub GravarUltimasSenhasUtilizadas(ByVal usuario As String, ByVal senhas As String, ByVal acrescentar As Boolean)
        Dim valor As String = senhas
        If acrescentar Then
            Dim atuais As String = UltimasSenhasUtilizadas(usuario)
            If atuais <> "" Then valor = atuais & " ; " & senhas
        End If
        GravarConfigUsuarios("WUltimasSenhas", usuario, valor)
    End Sub

    Public Function DataUltimaAlteracaoSenha(ByVal usuario As String) As Date
        Dim valor As String = ConsultarConfigUsuarios("WDataUltAltSenha", usuario, "")
        Return If(IsDate(valor), CDate(valor), Date.MinValue)
    End Function

    Public Sub GravarDataUltimaAlteracaoSenha(ByVal usuario As String, ByVal data As Date)
        GravarConfigUsuarios("WDataUltAltSenha", usuario, data.ToString("yyyy-MM-dd"))
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
