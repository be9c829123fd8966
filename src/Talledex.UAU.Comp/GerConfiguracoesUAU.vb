Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' Consulta e grava as configurações do UAU: gerais (ConfigGerais), por empresa (ConfigEmpresas)
''' e por usuário (ConfigUsuarios).
''' </summary>
Partial Public Class GerConfiguracoesUAU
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

#Region " Acesso a dados "

    Private Shared Function Parametro(ByVal nome As String, ByVal tipo As SqlDbType, ByVal tamanho As Integer) As UAUADODB.Parameter
        Return UAUADODBUtil.CriaADODBAParameter(nome, tipo, tamanho)
    End Function

    ''' <summary>
    ''' Executa a consulta e devolve a primeira coluna da primeira linha, ou valorPadrao quando
    ''' não há linha.
    ''' </summary>
    Private Shared Function ConsultarValor(ByVal sql As String, ByVal parametros As ListDictionary, ByVal valorPadrao As String) As String
        Dim dao As New SqlClientEntity
        Dim rs As UAUADODB.Recordset = dao.ExecuteSql(sql, parametros)
        If rs Is Nothing OrElse rs.EOF Then
            Return valorPadrao
        End If
        Return rs.Fields(0).Value & ""
    End Function

#End Region

#Region " ConfigGerais "

    ''' <summary>
    ''' Retorna o valor da configuração geral, ou valorPadrao quando ela não existe.
    ''' </summary>
    Public Function ConsultarConfigGerais(ByVal item As String, ByVal configuracao As String, Optional ByVal valorPadrao As Object = "") As String
        Dim parametros As New ListDictionary
        parametros.Add(Parametro("@Item_cfg", SqlDbType.VarChar, 20), item)
        parametros.Add(Parametro("@Configuracao_cfg", SqlDbType.VarChar, 50), configuracao)
        Return ConsultarValor("SELECT Valor_cfg FROM ConfigGerais WHERE Item_cfg = @Item_cfg AND Configuracao_cfg = @Configuracao_cfg", parametros, valorPadrao & "")
    End Function

    Public Function ConsultarConfigGerais(ByVal item As CategoriaConfiguracao, ByVal configuracao As String, Optional ByVal valorPadrao As String = "") As String
        Return ConsultarConfigGerais(item.ToString(), configuracao, valorPadrao)
    End Function

    Public Function ConsultarConfigGerais(ByVal item As CategoriaConfiguracao, ByVal configuracao As ConfiguracoesGerais, Optional ByVal valorPadrao As String = "") As String
        Return ConsultarConfigGerais(item.ToString(), configuracao.ToString(), valorPadrao)
    End Function

    ''' <summary>
    ''' The codes of every input category (CategoriasDeInsumo), separated by commas; an empty string
    ''' when there is none.
    ''' </summary>
    Public Function RetornaTodasCatInsumos() As String
        Dim dao As New SqlClientEntity
        Dim rs As UAUADODB.Recordset = dao.ExecuteSql("SELECT Codigo_cger FROM CategoriasDeInsumo ORDER BY Codigo_cger")
        Dim categorias As New List(Of String)
        If rs IsNot Nothing Then
            Do While Not rs.EOF
                categorias.Add(rs.Fields("Codigo_cger").Value & "")
                rs.MoveNext()
            Loop
        End If
        Return String.Join(",", categorias)
    End Function

    ''' <summary>
    ''' Inclui a configuração geral, ou altera o valor da que já existe.
    ''' </summary>
    Public Sub GravarConfigGerais(ByVal item As String, ByVal configuracao As String, ByVal valor As String, Optional ByVal blnTransacao As Boolean = True)
        Dim parametros As New ListDictionary
        parametros.Add(Parametro("@Item_cfg", SqlDbType.VarChar, 20), item)
        parametros.Add(Parametro("@Configuracao_cfg", SqlDbType.VarChar, 50), configuracao)
        parametros.Add(Parametro("@Valor_cfg", SqlDbType.VarChar, 255), valor)

        Dim sql As New StringBuilder
        sql.Append("IF EXISTS (SELECT 1 FROM ConfigGerais WHERE Item_cfg = @Item_cfg AND Configuracao_cfg = @Configuracao_cfg) ")
        sql.Append("UPDATE ConfigGerais SET Valor_cfg = @Valor_cfg WHERE Item_cfg = @Item_cfg AND Configuracao_cfg = @Configuracao_cfg ")
        sql.Append("ELSE INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES (@Item_cfg, @Configuracao_cfg, @Valor_cfg)")

        If blnTransacao Then TransactionMgr.ThreadTransactionMgr().BeginTransaction()
        Try
            Dim dao As New SqlClientEntity
            dao.ExecuteSql(sql.ToString(), parametros)
            If blnTransacao Then TransactionMgr.ThreadTransactionMgr().CommitTransaction()
        Catch ex As Exception
            If blnTransacao Then TransactionMgr.ThreadTransactionMgr().RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava a configuração geral como GravarConfigGerais e indica em alterou se o valor gravado
    ''' mudou (ou se a configuração não existia). Retorna True quando a gravação terminou.
    ''' </summary>
    Public Function GravarConfigGerais(ByVal item As String, ByVal configuracao As String, ByVal valor As String, ByRef alterou As Boolean, Optional ByVal blnTransacao As Boolean = True) As Boolean
        Dim parametros As New ListDictionary
        parametros.Add(Parametro("@Item_cfg", SqlDbType.VarChar, 20), item)
        parametros.Add(Parametro("@Configuracao_cfg", SqlDbType.VarChar, 50), configuracao)
        Dim dao As New SqlClientEntity
        Dim rs As UAUADODB.Recordset = dao.ExecuteSql("SELECT Valor_cfg FROM ConfigGerais WHERE Item_cfg = @Item_cfg AND Configuracao_cfg = @Configuracao_cfg", parametros)
        alterou = rs Is Nothing OrElse rs.EOF OrElse (rs.Fields(0).Value & "") <> (valor & "")
        If alterou Then
            GravarConfigGerais(item, configuracao, valor, blnTransacao)
        End If
        Return True
    End Function

    ''' <summary>
    ''' The captions of the module: the first is its name as shown to the user.
    ''' </summary>
    Public Function RetornaCaptionModulo(ByVal modulo As EnumModulos) As List(Of String)
        Dim captions As New List(Of String)
        Select Case modulo
            Case EnumModulos.SUPRIMENTOS : captions.Add("Suprimentos")
            Case EnumModulos.CRM : captions.Add("CRM")
            Case EnumModulos.FINANCEIRO : captions.Add("Financeiro")
            Case EnumModulos.FISCAL : captions.Add("Fiscal")
            Case EnumModulos.FOLHA : captions.Add("Folha")
            Case EnumModulos.NEWORCA : captions.Add("Orçamento")
            Case EnumModulos.OBRAS : captions.Add("Obras")
            Case EnumModulos.PATRIMONIO : captions.Add("Patrimônio")
            Case EnumModulos.SEGURANÇA : captions.Add("Segurança")
            Case EnumModulos.SGQ : captions.Add("SGQ")
            Case EnumModulos.SHOPPING : captions.Add("Shopping")
            Case EnumModulos.VENDAS : captions.Add("Vendas")
            Case EnumModulos.VIABILIDADE : captions.Add("Viabilidade")
            Case EnumModulos.PROUAU : captions.Add("ProUAU")
            Case Else : captions.Add(modulo.ToString())
        End Select
        Return captions
    End Function

    ''' <summary>
    ''' Indica se o CPF / CNPJ das pessoas é consistido no cadastro e na importação
    ''' (WValidarCpfCnpj; sem a configuração, consiste).
    ''' </summary>
    Public Function DeveValidarCpfCnpj() As Boolean
        Return ConsultarConfigGerais("ConfGeral", "WValidarCpfCnpj", "Sim") = "Sim"
    End Function

    ''' <summary>
    ''' Indica se a busca de CPF / CNPJ duplicado considera também as pessoas inativas
    ''' (WValidarCpfCnpjPesInativa; sem a configuração, só as ativas).
    ''' </summary>
    Public Function ConfigValidarCpfCnpjPesInativa() As Boolean
        Return ConsultarConfigGerais("ConfGeral", "WValidarCpfCnpjPesInativa", "Não") = "Sim"
    End Function

    ''' <summary>
    ''' Indica se o endereço de cobrança da pessoa fica limitado aos tamanhos do boleto
    ''' (WLimitaEndereco; sem a configuração, não limita).
    ''' </summary>
    Public Function LimitaEndereco() As Boolean
        Return ConsultarConfigGerais("ConfGeral", "WLimitaEndereco", "Não") = "Sim"
    End Function

    ''' <summary>
    ''' Indica se o responsável recebe aviso por e-mail quando o telefone ou o e-mail de um
    ''' prospect já está em outro (WEnviarEmailResponsavel; sem a configuração, não envia).
    ''' </summary>
    Public Function EnviarEmailResponsavel() As Boolean
        Return ConsultarConfigGerais("ConfGeral", "WEnviarEmailResponsavel", "Não") = "Sim"
    End Function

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
    ''' Tipo de busca do preço meta, comparado a TipoPM_PrecoMeta: 0 por UF, 1 por empresa e obra
    ''' (WTipoPrecoMeta; sem a configuração, 0).
    ''' </summary>
    Public Function ConsultaTipoPrecoMeta() As Byte
        Dim valor As String = ConsultarConfigGerais("ConfGeral", "WTipoPrecoMeta", "0")
        Return If(IsNumeric(valor), CByte(valor), CByte(0))
    End Function

    ''' <summary>
    ''' Versão do banco de dados: a da última atualização registrada em HistoricoVersoesBD.
    ''' </summary>
    Public Function ConsultarVersaoBD() As String
        Return ConsultarValor("SELECT TOP 1 VersaoBD_hvbd FROM HistoricoVersoesBD ORDER BY DataAtualizacao_hvbd DESC", Nothing, String.Empty)
    End Function

#End Region

#Region " ConfigEmpresas "

    ''' <summary>
    ''' Retorna o valor da configuração da empresa, ou valorPadrao quando ela não existe.
    ''' </summary>
    Public Function ConsultaConfigEmpresa(ByVal empresa As Short, ByVal configuracao As String, Optional ByVal valorPadrao As Object = "") As String
        Dim parametros As New ListDictionary
        parametros.Add(Parametro("@CodEmp_cfg", SqlDbType.SmallInt, 0), empresa)
        parametros.Add(Parametro("@Configuracao_cfg", SqlDbType.VarChar, 50), configuracao)
        Return ConsultarValor("SELECT Valor_cfg FROM ConfigEmpresas WHERE CodEmp_cfg = @CodEmp_cfg AND Tipo_cfg = 0 AND CodTipo_cfg = 0 AND Configuracao_cfg = @Configuracao_cfg", parametros, valorPadrao & "")
    End Function

    ''' <summary>
    ''' Inclui a configuração da empresa, ou altera o valor da que já existe.
    ''' </summary>
    Public Sub GravarConfigEmpresas(ByVal empresa As Short, ByVal tipo As Byte, ByVal codTipo As Short, ByVal configuracao As String, ByVal valor As String, Optional ByVal blnTransacao As Boolean = True)
        Dim parametros As ListDictionary = ParametrosConfigEmpresas(empresa, tipo, codTipo, configuracao)
        parametros.Add(Parametro("@Valor_cfg", SqlDbType.VarChar, 3000), valor)

        Dim sql As New StringBuilder
        sql.Append("IF EXISTS (SELECT 1 FROM ConfigEmpresas WHERE CodEmp_cfg = @CodEmp_cfg AND Tipo_cfg = @Tipo_cfg AND CodTipo_cfg = @CodTipo_cfg AND Configuracao_cfg = @Configuracao_cfg) ")
        sql.Append("UPDATE ConfigEmpresas SET Valor_cfg = @Valor_cfg WHERE CodEmp_cfg = @CodEmp_cfg AND Tipo_cfg = @Tipo_cfg AND CodTipo_cfg = @CodTipo_cfg AND Configuracao_cfg = @Configuracao_cfg ")
        sql.Append("ELSE INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (@CodEmp_cfg, @Tipo_cfg, @CodTipo_cfg, @Configuracao_cfg, @Valor_cfg)")
        ExecutarConfigEmpresas(sql.ToString(), parametros, blnTransacao)
    End Sub

    ''' <summary>
    ''' Exclui a configuração da empresa, se existir.
    ''' </summary>
    Public Sub ExcluirConfigEmpresas(ByVal empresa As Short, ByVal tipo As Byte, ByVal codTipo As Short, ByVal configuracao As String, Optional ByVal blnTransacao As Boolean = True)
        ExecutarConfigEmpresas("DELETE FROM ConfigEmpresas WHERE CodEmp_cfg = @CodEmp_cfg AND Tipo_cfg = @Tipo_cfg AND CodTipo_cfg = @CodTipo_cfg AND Configuracao_cfg = @Configuracao_cfg", ParametrosConfigEmpresas(empresa, tipo, codTipo, configuracao), blnTransacao)
    End Sub

    Private Shared Function ParametrosConfigEmpresas(ByVal empresa As Short, ByVal tipo As Byte, ByVal codTipo As Short, ByVal configuracao As String) As ListDictionary
        Dim parametros As New ListDictionary
        parametros.Add(Parametro("@CodEmp_cfg", SqlDbType.SmallInt, 0), empresa)
        parametros.Add(Parametro("@Tipo_cfg", SqlDbType.TinyInt, 0), tipo)
        parametros.Add(Parametro("@CodTipo_cfg", SqlDbType.SmallInt, 0), codTipo)
        parametros.Add(Parametro("@Configuracao_cfg", SqlDbType.VarChar, 50), configuracao)
        Return parametros
    End Function

    Private Shared Sub ExecutarConfigEmpresas(ByVal sql As String, ByVal parametros As ListDictionary, ByVal blnTransacao As Boolean)
        If blnTransacao Then TransactionMgr.ThreadTransactionMgr().BeginTransaction()
        Try
            Dim dao As New SqlClientEntity
            dao.ExecuteSql(sql, parametros)
            If blnTransacao Then TransactionMgr.ThreadTransactionMgr().CommitTransaction()
        Catch ex As Exception
            If blnTransacao Then TransactionMgr.ThreadTransactionMgr().RollbackTransaction()
            Throw
        End Try
    End Sub

#End Region

#Region " ConfigUsuarios "

    Private Function ConsultarConfigUsuarios(ByVal configuracao As String, ByVal usuario As String, ByVal valorPadrao As String) As String
        Dim parametros As New ListDictionary
        parametros.Add(Parametro("@Configuracao_cfg", SqlDbType.VarChar, 50), configuracao)
        parametros.Add(Parametro("@Usuario_cfg", SqlDbType.VarChar, 8), usuario)
        Return ConsultarValor("SELECT Valor_cfg FROM ConfigUsuarios WHERE Configuracao_cfg = @Configuracao_cfg AND Usuario_cfg = @Usuario_cfg", parametros, valorPadrao)
    End Function

    Public Sub GravarConfigUsuarios(ByVal configuracao As String, ByVal usuario As String, ByVal valor As String)
        Dim parametros As New ListDictionary
        parametros.Add(Parametro("@Configuracao_cfg", SqlDbType.VarChar, 50), configuracao)
        parametros.Add(Parametro("@Usuario_cfg", SqlDbType.VarChar, 8), usuario)
        parametros.Add(Parametro("@Valor_cfg", SqlDbType.VarChar, 255), valor)

        Dim sql As New StringBuilder
        sql.Append("IF EXISTS (SELECT 1 FROM ConfigUsuarios WHERE Configuracao_cfg = @Configuracao_cfg AND Usuario_cfg = @Usuario_cfg) ")
        sql.Append("UPDATE ConfigUsuarios SET Valor_cfg = @Valor_cfg WHERE Configuracao_cfg = @Configuracao_cfg AND Usuario_cfg = @Usuario_cfg ")
        sql.Append("ELSE INSERT INTO ConfigUsuarios (Usuario_cfg, Configuracao_cfg, Valor_cfg) VALUES (@Usuario_cfg, @Configuracao_cfg, @Valor_cfg)")

        Dim dao As New SqlClientEntity
        dao.ExecuteSql(sql.ToString(), parametros)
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
