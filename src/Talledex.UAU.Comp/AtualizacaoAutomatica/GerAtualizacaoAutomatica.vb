Imports UAU.Interfaces.Infra
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils
Imports Talledex.UAU.Comp.SuporteNetSITE_AtuAutomatica
Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32
Imports UAU.Pessoas.Services
Namespace AtualizacaoAutomatica
<ComClass()> _
Public Class GerAtualizacaoAutomatica

    ' Adicionado para implementar interface IDisposable
    Implements IDisposable

#Region "Eventos"
    ''' <summary>
    ''' Evento gerado na execução de uma açao.
    ''' </summary>
    ''' <param name="sender">Instancia da ação</param>
    ''' <param name="StatusAtual">Status da ação</param>
    Public Event ExecutandoAcao(ByVal sender As IAcaoAtualizacaoAutomatica, ByVal StatusAtual As String)
    Private Sub onExecutandoAcao(ByVal sender As IAcaoAtualizacaoAutomatica, ByVal StatusAtual As String)
        RaiseEvent ExecutandoAcao(sender, StatusAtual)
    End Sub

    ''' <summary>
    ''' Evento gerado quando uma acao é completamente finalizada.
    ''' </summary>
    ''' <param name="sender">Instancia da ação</param>
    ''' <param name="e">Resultado da ação</param>
    Public Event AcaoFinalizada(ByVal sender As IAcaoAtualizacaoAutomatica, ByVal e As IAcaoAtualizacaoAutomatica.AcaoFinalizadaEventArgs)
    Protected Sub OnAcaoFinalizada(ByVal sender As IAcaoAtualizacaoAutomatica, ByVal e As IAcaoAtualizacaoAutomatica.AcaoFinalizadaEventArgs)
        RaiseEvent AcaoFinalizada(sender, e)
    End Sub

    Private Sub CapturaEVENTOAcaoFinalizada(sender As IAcaoAtualizacaoAutomatica, e As IAcaoAtualizacaoAutomatica.AcaoFinalizadaEventArgs)
        OnAcaoFinalizada(sender, e)
    End Sub

    Private Sub CapturaEVENTOExecutandoAcao(sender As IAcaoAtualizacaoAutomatica, StatusAtual As String)
        onExecutandoAcao(sender, StatusAtual)
    End Sub
#End Region
    Private ReadOnly REGKEY As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Private ReadOnly REGKEY_WOW As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"

#Region "Métodos Públicos"
    Public Enum enumConexao
        ConectouWsTalledex
        NaoConectouWsTalledex
        SemConexaoInternet
    End Enum

    Public Function EnviarLogInconsistencia() As Boolean
        Dim acao As New AcaoEnviarLogInconsistencia
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada
        acao.IniciarAcao()
    End Function

    Public Sub SincronizarEmail()
        Dim acao As New AcaoSincronizarEmail
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada
        acao.IniciarAcao()
    End Sub

    Public Sub SincronizarUsuarios()
        Dim acao As New AcaoSincronizarUsuarios
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada
        acao.IniciarAcao()
    End Sub

    Public Sub SincronizarEventos()
        Dim acao As New AcaoSincronizarEventos
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada
        acao.IniciarAcao()
    End Sub

    Public Function PossuiAtualizaoCriticaPorModuloEVersao(ByVal nomeModuloAtual As String, ByVal NumVersaoAtual As String) As Boolean

        Dim GerConfGeral As GerConfiguracoesUAU
        Dim StrNumVerDivulgada As String

        GerConfGeral = New GerConfiguracoesUAU

        StrNumVerDivulgada = GerConfGeral.ConsultarConfigGerais("AtualiCritica", nomeModuloAtual, "")

        If StrNumVerDivulgada.Equals("") Then
            Return False
        Else
            If NumVersaoAtual < StrNumVerDivulgada Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    Public Sub ConsultarAtualizacaoCriticaPorModuloVersao(ByVal strNomeMod As String, ByVal strNumVersao As String)

        Dim GerConfGeral As GerConfiguracoesUAU
        Dim tblNovCriticas As DataTable
        Dim NumMod As Integer
        Dim strNomeMod2 As String
        Dim StrNumVerDivulgada As String
        Dim AcaoConsultaNovidadesCriticas As AcaoConsultarAtualizacaoCritica
        Dim row As DataRow
        AcaoConsultaNovidadesCriticas = New AcaoConsultarAtualizacaoCritica
        GerConfGeral = New GerConfiguracoesUAU


        Try

            AddHandler AcaoConsultaNovidadesCriticas.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
            AddHandler AcaoConsultaNovidadesCriticas.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

            If Not PossuiAtualizaoCriticaPorModuloEVersao(strNomeMod, strNumVersao) Then

                NumMod = CInt(System.Enum.Parse(GetType(GerConfiguracoesUAU.EnumModulos), strNomeMod.ToUpper).GetHashCode.ToString)
                AcaoConsultaNovidadesCriticas.NumVer = strNumVersao
                AcaoConsultaNovidadesCriticas.IniciarAcao()
                tblNovCriticas = AcaoConsultaNovidadesCriticas.TarefasCriticas

                If tblNovCriticas.Rows.Count = 0 Then
                    Exit Sub
                End If

                'Gravo a config geral com a ultima versão atualizada em uma atualização crítica
                For Each row In tblNovCriticas.Rows

                    If row.Item("NumMod_vdt").ToString = NumMod.ToString Then
                        StrNumVerDivulgada = CStr(row("NumVerDivulgada_vdt"))
                    End If

                    strNomeMod2 = System.Enum.Parse(GetType(GerConfiguracoesUAU.EnumModulos), row.Item("NumMod_vdt").ToString).ToString
                    GerConfGeral.GravarConfigGerais("AtualiCritica", strNomeMod2, CStr(row.Item("NumVerDivulgada_vdt")))

                Next

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Testa a conexão da estação de trabalho com o site da Talledex
    ''' </summary>
    ''' <returns>Valor que indica se é possível conectar ao site ou não</returns>
    Public Function TestarConexaoServicosSite() As enumConexao
        Dim bRet As Boolean
        Try
            bRet = SuporteNetSite.AtuAutomatica(5000).TestarConexaoWsTalledex()
        Catch ex As Exception
            Return enumConexao.SemConexaoInternet
        End Try

        If bRet Then
            Return enumConexao.ConectouWsTalledex
        End If

        Return enumConexao.NaoConectouWsTalledex

    End Function

    Public Function VerificarAcessoWsLogInconsistencia() As Boolean
        Try
            SuporteNetSite.AtuAutomatica(0).Discover()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ConsultarNovidadePorModuloVersao(ByVal NumModulo As Integer, ByVal NumVersao As String) As NovidadesVersao
        Try
            Dim objNovVersao As New NovidadesVersao
            If NumModulo <> Nothing Then
                objNovVersao.Where.Modulo_NvV.Value = NumModulo
            End If
            If NumVersao <> "" Then
                objNovVersao.Where.Versao_NvV.Value = NumVersao & "%"
                objNovVersao.Where.Versao_NvV.Operator = DAL.WhereParameter.Operand.Ilike
            End If
            objNovVersao.Query.Load()

            Return objNovVersao

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarNovidadePorModuloVersaoNaoRemovidas(ByVal NumModulo As Integer, ByVal NumVersao As String, usuario As String, origem As Byte, tela As String) As NovidadesVersao
        Dim comando As String = ""
        Try
            Dim objNovVersao As New NovidadesVersao

            comando = String.Format("SELECT * 
                          FROM NovidadesVersao
                          LEFT JOIN NovidadesVersaoUsuario 
                            ON NovidadesVersaoUsuario.Modulo_nvu = NovidadesVersao.Modulo_NvV 
                           AND Versao_nvu = NovidadesVersao.Versao_NvV 
                           AND NumTarefa_nvu = NovidadesVersao.NumTarefa_NvV
                           AND Usuario_nvu = '{0}'
                         WHERE Modulo_NvV = {1}
                           AND Versao_NvV LIKE '{2}%'
                           AND NovidadesVersaoUsuario.Modulo_nvu IS NULL", Replace(usuario, "'", "''"), NumModulo, Replace(NumVersao, "'", "''"))

            If tela.Trim() <> "" Then
                comando += String.Format(" AND CodFrm_NvV = '{0}'", Replace(tela, "'", "''"))
            End If

            objNovVersao.loadDefaultView(comando)


            If objNovVersao.RowCount = 0 Then

                ConsultarNovidadePorModuloVersaoSuporteNet(NumModulo, NumVersao)
                objNovVersao.loadDefaultView(comando)

            End If

            Return objNovVersao

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirNovidadeVersaoUsuario(ByVal numModulo As Integer, ByVal numVersao As String, ByVal numTarefa As Long, usuario As String, origem As Byte)
        Dim objNovVerUsuario As New Repositorio.NovidadesVersaoUsuario

        Try
            objNovVerUsuario.Insert(New Repositorio.NovidadesVersaoUsuarioInfo With {
                .Modulo_nvu = numModulo,
                .Versao_nvu = numVersao,
                .NumTarefa_nvu = numTarefa,
                .Usuario_nvu = usuario,
                .Origem_nvu = origem
            })

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function BuscarNovidades(ByVal NumModulo As Integer, ByVal NumVersao As String) As UAUADODB.Recordset
        Try
            Dim objNovVersao As New Repositorio.NovidadesVersao

            objNovVersao = ConsultarNovidadePorModuloVersao(NumModulo, NumVersao)

            objNovVersao.DefaultView.Filter = "Tarefacritica_Nvv = 0"

            If objNovVersao.DefaultView.RecordCount <= 0 Then
                objNovVersao = ConsultarNovidadePorModuloVersaoSuporteNet(NumModulo, NumVersao)
            End If

            objNovVersao.DefaultView.Filter = ""

            Return objNovVersao.DefaultView
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function ConsultarNovidadePorModuloVersaoSuporteNet(ByVal numeroModulo As Integer, ByVal numeroVersao As String) As Repositorio.NovidadesVersao
        Try
            Dim objNovVersao As New Repositorio.NovidadesVersao
            Dim dsResultadoSuporteNet As New DataSet
            Dim objRepNovidadesVersao As Repositorio.NovidadesVersaoInfo
            Dim strNomeMod As String

            If TestarConexaoServicosSite() = enumConexao.ConectouWsTalledex Then

                dsResultadoSuporteNet = SuporteNetSite.Novidade.ConsultarNovidadePorModuloVersao(numeroModulo, numeroVersao)

                If dsResultadoSuporteNet.Tables(0).Rows.Count > 0 Then

                    DeletarNovidadesPorVersao(numeroModulo, numeroVersao)

                    Dim objConfGer As New Repositorio.ConfigGerais

                    strNomeMod = System.Enum.Parse(GetType(GerConfiguracoesUAU.EnumModulos), numeroModulo).ToString
                    objConfGer.Delete(strNomeMod, "AtualiCritica")

                    For i As Integer = 0 To dsResultadoSuporteNet.Tables(0).Rows.Count - 1
                        objRepNovidadesVersao = New Repositorio.NovidadesVersaoInfo

                        objRepNovidadesVersao.Modulo_NvV = numeroModulo
                        objRepNovidadesVersao.Versao_NvV = CStr(dsResultadoSuporteNet.Tables(0).Rows(i).Item("NumVerDivulgada_vdt"))
                        objRepNovidadesVersao.NumTarefa_NvV = CInt(dsResultadoSuporteNet.Tables(0).Rows(i).Item("Num_tar"))
                        objRepNovidadesVersao.DescrTarefa_NvV = CStr(dsResultadoSuporteNet.Tables(0).Rows(i).Item("ObsSolicitante_tar"))
                        objRepNovidadesVersao.TarefaCritica_NvV = CBool(dsResultadoSuporteNet.Tables(0).Rows(i).Item("Critica_tar"))
                        objRepNovidadesVersao.CodFrm_NvV = CStr(dsResultadoSuporteNet.Tables(0).Rows(i).Item("Cod_frm"))
                        objNovVersao.AddNew(objRepNovidadesVersao)

                    Next i

                    objNovVersao.Save()
                End If

            End If

            Return objNovVersao

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function ConsultarNovidadeCriticaPorModuloVersaoSuporteNet(ByVal numeroModulo As Integer, ByVal numeroVersao As String) As Repositorio.NovidadesVersao
        Try
            Dim objNovVersao As New Repositorio.NovidadesVersao
            Dim dsResultadoSuporteNet As New DataSet
            Dim objRepNovidadesVersao As Repositorio.NovidadesVersaoInfo
            Dim strNomeMod As String

            If TestarConexaoServicosSite() = enumConexao.ConectouWsTalledex Then

                dsResultadoSuporteNet = SuporteNetSite.Novidade.ConsultarNovidadeCriticaPorModuloVersao(numeroModulo, numeroVersao)

                DeletarNovidadesPorVersao(numeroModulo, numeroVersao)

                If dsResultadoSuporteNet.Tables(0).Rows.Count > 0 Then

                    Dim objConfGer As New Repositorio.ConfigGerais

                    strNomeMod = System.Enum.Parse(GetType(GerConfiguracoesUAU.EnumModulos), numeroModulo).ToString
                    objConfGer.Delete(strNomeMod, "AtualiCritica")

                    For i As Integer = 0 To dsResultadoSuporteNet.Tables(0).Rows.Count - 1
                        objRepNovidadesVersao = New Repositorio.NovidadesVersaoInfo

                        objRepNovidadesVersao.Modulo_NvV = numeroModulo
                        objRepNovidadesVersao.Versao_NvV = CStr(dsResultadoSuporteNet.Tables(0).Rows(i).Item("NumVerDivulgada_vdt"))
                        objRepNovidadesVersao.NumTarefa_NvV = CInt(dsResultadoSuporteNet.Tables(0).Rows(i).Item("Num_tar"))
                        objRepNovidadesVersao.DescrTarefa_NvV = CStr(dsResultadoSuporteNet.Tables(0).Rows(i).Item("ObsSolicitante_tar"))
                        objRepNovidadesVersao.TarefaCritica_NvV = CBool(dsResultadoSuporteNet.Tables(0).Rows(i).Item("Critica_tar"))

                        objNovVersao.AddNew(objRepNovidadesVersao)

                    Next i

                    objNovVersao.Save()
                End If

            End If


            Return objNovVersao

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub DeletarNovidadesPorVersao(ByVal numeroModulo As Integer, ByVal numeroVersao As String)
        Dim stb As New StringBuilder
        Dim objNovVersao As New Repositorio.NovidadesVersao
        Try
            stb.Append("DELETE FROM " + objNovVersao.QuerySource)
            stb.Append(" WHERE Modulo_NvV = " & numeroModulo)
            If numeroVersao.Length > 4 Then
                stb.Append(" AND Versao_NvV LIKE '" + Replace(numeroVersao.Substring(0, 5), "'", "''") + "%'")
            Else
                stb.Append(" AND Versao_NvV LIKE '" + Replace(numeroVersao, "'", "''") + "%'")
            End If
            stb.Append(" AND Versao_NvV > '" + Replace(numeroVersao, "'", "''") + "'")

            objNovVersao.ExecuteSql(stb.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarNovidadeCriticaPorModuloVersao(ByVal numeroModulo As Integer, ByVal numeroVersao As String) As Repositorio.NovidadesVersao
        Dim comandoSql As String = ""
        Try
            Dim objNovVersao As New Repositorio.NovidadesVersao

            comandoSql = "SELECT * FROM NovidadesVersao WHERE NumTarefa_NvV <> 0"

            If numeroModulo <> Nothing Then
                comandoSql += String.Format("AND Modulo_NvV = {0}", numeroModulo)
            End If

            If numeroVersao <> "" Then
                comandoSql += String.Format("AND REPLACE(Versao_NvV, '.', '') LIKE '{0}'", Replace(numeroVersao.Substring(0, 5).Replace(".", ""), "'", "''") & "%")
                comandoSql += String.Format("AND REPLACE(Versao_NvV, '.', '') > {0}", Long.Parse(numeroVersao.Replace(".", ""), System.Globalization.NumberStyles.None, System.Globalization.CultureInfo.InvariantCulture))
            End If

            objNovVersao.loadDefaultView(comandoSql)

            Return objNovVersao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function BuscarNovidadesCriticas(ByVal NumModulo As Integer, ByVal NumVersao As String) As UAUADODB.Recordset
        Try
            Dim objNovVersao As New Repositorio.NovidadesVersao

            objNovVersao = ConsultarNovidadeCriticaPorModuloVersao(NumModulo, NumVersao)

            If objNovVersao.DefaultView.RecordCount <= 0 Then
                objNovVersao = ConsultarNovidadeCriticaPorModuloVersaoSuporteNet(NumModulo, NumVersao)
            End If

            Return objNovVersao.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function EmpresaCanceladaNaTalledex(ByVal numeroEmpresa As Integer) As Boolean
        Dim bEmpCancelada As Boolean
        Dim ger As New GerEmpresas
        Dim bConectado As Boolean

        Try
            If numeroEmpresa <> -1 Then
                bConectado = TestarConexaoServicosSite() = enumConexao.ConectouWsTalledex

                If bConectado Then
                    bEmpCancelada = SuporteNetSite.AtuAutomatica(0).EmpresaCanceladaNoSuporteNet(numeroEmpresa)

                    If bEmpCancelada Then
                        ger.CancelarEmpresa(numeroEmpresa)
                    Else
                        If ger.EmpresaCancelada(numeroEmpresa) Then
                            ger.AtivarEmpresa(numeroEmpresa)
                        End If
                    End If
                End If
            End If

            Return bEmpCancelada
        Catch
            Throw
        End Try
    End Function

    '''<summary>Atualiza as datas de expiração dos módulos nas configurações gerais a partir da Atualização Automática.</summary>
    Public Sub AtualizaConfigGeraisDtExpiracaoModulos()
        Dim acao As New AcaoAtualizarDtExpiracaoModulos

        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Sub

    '''<summary>Atualiza os dados das Consultas Gerais no banco de dados do Uau a partir da Atualização Automática.</summary>
    ''' <param name="dataReferencia">Data a partir de se deseja buscar os dados na tabela de referência.</param>
    '''<remarks>Data: 07/04/2008; Cria método para ser utilizado pela Atualização Automática</remarks>
    Public Sub AtualizaConsultasGerais(ByVal dataReferencia As String, ByVal versaoModuloEmUso As String,
        ByVal EhNovaVersao As Boolean, ByVal usuarioLogado As String, ByVal buscaAtualizaTudo As Boolean)

        Dim Acao As New AcaoAtualizarConsultasGerais
        Dim ConfigDados As New ConfigConsultaDados(versaoModuloEmUso, EhNovaVersao, usuarioLogado, CDate(dataReferencia), buscaAtualizaTudo)

        AddHandler Acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler Acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        Acao.Configurar(ConfigDados)

        Acao.IniciarAcao()
    End Sub

    '''<summary>Atualiza os dados das Consultas Gerais de Controle de Cobranças Bancárias no banco de dados do Uau a partir da Atualização Automática.</summary>
    ''' <param name="dataReferencia">Data a partir de se deseja buscar os dados na tabela de referência.</param>
    '''<remarks>Data: 04/08/2008; Cria método para ser utilizado pela Atualização Automática</remarks>
    Public Sub AtualizaCobrancaBancaria(ByVal dataReferencia As String, ByVal versaoModuloEmUso As String, ByVal EhNovaVersao As Boolean)

        Dim Acao As New AcaoAtualizarControleCobrancaBancaria
        Dim ConfigDados As New ConfigConsultaDados(versaoModuloEmUso, EhNovaVersao, "", CDate(dataReferencia), False)

        AddHandler Acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler Acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        Acao.Configurar(ConfigDados)

        Acao.IniciarAcao()
    End Sub

    '''<summary>Atualiza os dados de Controle de Permissão no banco de dados do Uau a partir da Atualização Automática.</summary>
    ''' <param name="dataReferencia">Data a partir de se deseja buscar os dados na tabela de referência.</param>
    '''<remarks>Data: 04/08/2008; Cria método para ser utilizado pela Atualização Automática</remarks>
    Public Sub AtualizaControlePermissao(ByVal dataReferencia As String, ByVal versaoModuloEmUso As String, ByVal EhNovaVersao As Boolean, ByVal usuarioLogado As String, ByVal buscaAtualizaTudo As Boolean)

        Dim Acao As New AcaoAtualizarControlePermissao
        Dim ConfigDados As New ConfigConsultaDados(versaoModuloEmUso, EhNovaVersao, usuarioLogado, CDate(dataReferencia), buscaAtualizaTudo)

        AddHandler Acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler Acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        Acao.Configurar(ConfigDados)

        Acao.IniciarAcao()
    End Sub

    '''<summary>Atualiza os dados das estruturas entre empresas no banco de dados do Uau a partir da Atualização Automática.</summary>
    ''' <param name="dataReferencia">Data a partir de se deseja buscar os dados na tabela de referência.</param>
    '''<remarks>Data: 31/03/2011; Cria método para ser utilizado pela Atualização Automática</remarks>
    Public Sub AtualizarEstruturas(ByVal dataReferencia As String, ByVal versaoModuloEmUso As String, ByVal EhNovaVersao As Boolean, ByVal usuarioLogado As String, ByVal buscaAtualizaTudo As Boolean)
        Dim Acao As New AcaoAtualizarEstruturas
        Dim ConfigDados As New ConfigConsultaDados(versaoModuloEmUso, EhNovaVersao, usuarioLogado, CDate(dataReferencia), buscaAtualizaTudo)

        AddHandler Acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler Acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        Acao.Configurar(ConfigDados)

        Acao.IniciarAcao()
    End Sub

    ''' <summary>Atualiza os códigos de chamada de ocorrência e restrição no banco de dados do Uau a partir da Atualização Automática</summary>
    ''' <param name="dataReferencia">Data em que os dados foram consultados pela última vez</param>
    ''' <remarks>Data: 28/02/2012; Cria método para essa atualização via AA</remarks>
    Public Sub AtualizarOcorrenciaRestricao(ByVal dataReferencia As String, ByVal versaoModuloEmUso As String, ByVal EhNovaVersao As Boolean)
        Dim acao As New AcaoAtualizarOcorrenciaRestricao
        Dim configDados As New ConfigConsultaDados(versaoModuloEmUso, EhNovaVersao, "", dataReferencia, False)

        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.Configurar(configDados)

        acao.IniciarAcao()
    End Sub

    '''<summary>Atualiza os dados de anexos de chave de vínculo dos cadastros no banco de dados do Uau a partir da Atualização Automática.</summary>
    ''' <param name="dataReferencia">Data a partir de se deseja buscar os dados na tabela de referência.</param>
    '''<remarks>Data: 06/12/2013; Cria método para ser utilizado pela Atualização Automática</remarks>
    Public Sub AtualizaAnexoChaveVinculo(ByVal dataReferencia As String, ByVal versaoModuloEmUso As String, ByVal EhNovaVersao As Boolean)
        Dim Acao As New AcaoAtualizarAnexoChaveVinculo
        Dim ConfigDados As New ConfigConsultaDados(versaoModuloEmUso, EhNovaVersao, Nothing, CDate(dataReferencia), False)

        AddHandler Acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler Acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        Acao.Configurar(ConfigDados)
        Acao.IniciarAcao()
    End Sub

    '''<summary> Envia o Log com a quantidade de licenças em uso por módulo. </summary>
    ''' <param name="dataReferencia">Data a partir do qual será considerada a utilização do sistema. </param>
    '''<remarks>Data: 22/04/2009; Cria método para ser utilizado pela Atualização Automática</remarks>
    Public Sub EnviarLogQtdeLicencasEmUso(ByVal dataReferencia As String)
        Dim Acao As New AcaoEnviarLogQtdeLicencasEmUso

        AddHandler Acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler Acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        Acao.Configurar(CDate(dataReferencia))

        Acao.IniciarAcao()
    End Sub

    '''<summary>Atualiza a Qtde de Licenças em Uso na tabela Parametro do UauSuportenet.</summary>
    ''' <param name="BDUtilizado">Nome do Banco de Dados Utilizado pela Empresa do Cliente.</param>
    '''<remarks>Data: 06/08/2009; Cria método para ser utilizado pela Atualização Automática</remarks>
    Public Sub AtualizarQtdeLicencas(ByVal BDUtilizado As String)

        Dim Acao As New AcaoAtualizarQtdeLicencasLiberadas

        Acao.Configurar(BDUtilizado)

        Acao.IniciarAcao()
    End Sub

    '''<summary>Verifica se este email já foi cadastrado para outro usuário</summary>
    ''' <param name="usuario">Código do usuário.</param>
    ''' <param name="email">Email.</param>
    '''<remarks>Data: 10/11/2009; Cria método</remarks>
    Public Function VerificarEmailDuplicado(ByVal usuario As String, ByVal email As String) As Boolean
        Try
            Return SuporteNetSite.Usuario().VerificarEmailDuplicado(usuario, email)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '''<summary>Desvincula a relação entre usuário do uau e usuário do suporte net no site da Talledex</summary>
    ''' <param name="login">Login do usuário no site.</param>
    '''<remarks>Data: 10/11/2009; Cria método</remarks>
    Private Function DesvincularUsuario(ByVal login As String) As String
        Try
            Return SuporteNetSite.Usuario().DesvincularUsuario(login)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '''<summary>Altera a senha e e-mail do usuário no site da Talledex vinculado a Qualquer empresa do UAU</summary>
    ''' <param name="login">Login do usuário no site.</param>
    ''' <param name="senha">Nova senha.</param>
    ''' <param name="email">Novo endereço de e-mail.</param>
    '''<remarks>Data: 10/11/2009; Cria método</remarks>
    Private Function AlterarUsuarioVinculado(ByVal login As String, ByVal senha As String, ByVal email As String) As String
        Try
            Return SuporteNetSite.Usuario().AlterarUsuarioVinculado(login, senha, email)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '''<summary>Vincula o usuário já cadastrado no site da Talledex ao mesmo usuário no uau.</summary>
    ''' <param name="login">Login do usuário no site.</param>
    ''' <param name="senha">Senha do usuário no site.</param>
    ''' <param name="email">Endereço de e-mail.</param>
    '''<remarks>Data: 10/11/2009; Cria método</remarks>
    Private Function VincularUsrSiteAoUsrUau(ByVal login As String, ByVal senha As String, ByVal email As String, ByVal numEmp As Integer) As String
        Try
            Return SuporteNetSite.Usuario().VincularUsrSiteAoUsrUau(login, senha, email, numEmp)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '''<summary>Cria um novo usuário para a empresa licenciada do usuário do Uau no Site da Talledex.</summary>
    ''' <param name="login">Login do usuário no site.</param>
    ''' <param name="senha">Senha do usuário no site.</param>
    ''' <param name="email">Endereço de e-mail.</param>
    '''<remarks>Data: 10/11/2009; Cria método</remarks>
    Private Function CriarNovoUsuarioVinculado(ByVal login As String, ByVal senha As String, ByVal email As String, ByVal numEmp As Integer) As String
        Try
            Return SuporteNetSite.Usuario().CriarNovoUsuarioVinculado(login, senha, email, numEmp)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '''<summary>Retorna o link de acesso ao cadastro de atendimento no Site da Talledex para o usuário do Uau.</summary>
    ''' <param name="login">Login do usuário no uau.</param>
    '''<remarks>Data: 10/11/2009; Cria método</remarks>
    Public Function VisualizarCadastroAtendimento(ByVal login As String) As ValidadeAtendimentoSiteTalledex
        Try

            Dim retorno As New ValidadeAtendimentoSiteTalledex(String.Empty, String.Empty, False)
            Dim gerUsuario As New GerUsuarios
            Dim objUsuario As New Repositorio.Usuarios
            Dim objRegistro As New GerRegistro
            Dim strLoginSite As String = String.Empty
            Dim strSenhaSiteUau As String = String.Empty
            Dim strSenhaSite As String = String.Empty

            objUsuario = gerUsuario.ConsultarUsuarioPorChave(login)

            'Se fez consulta, carrega as informações do usuário
            If objUsuario.RowCount > 0 Then
                strLoginSite = objUsuario.LoginSiteuau_usr
                strSenhaSiteUau = Criptografia.DescriptografarSenhaUAU(objUsuario.SenhaSiteuau_usr)
            End If

            'Se as informações do usuário do site no uau foram carregadas, tenta carregar o link para ficar ativado no momento
            If strLoginSite <> "" And strSenhaSiteUau <> "" Then

                strSenhaSite = criptografia.RetornaCodigoAnsciSenha(strSenhaSiteUau)

                retorno.Link = "http://suporte.example/wbfHome.aspx?Usr=" & strLoginSite & "&Senha=" & strSenhaSite & "&Acao=MntAtendimento"
                retorno.Sucesso = True
            ElseIf strLoginSite <> "" And strSenhaSiteUau = ""
                strSenhaSiteUau = clsCrypto.DesCriptografaPortalUAU(SuporteNetSite.Usuario.ConsultarUsuarioSupnet(objUsuario.LoginSiteuau_usr))
                gerUsuario.AlterarDadosPortalDoUsuarioUAU(login, objUsuario.Email_usr, objUsuario.LoginSiteuau_usr, criptografia.CriptografaSenhaUAU(strSenhaSiteUau))
                strSenhaSite = criptografia.RetornaCodigoAnsciSenha(strSenhaSiteUau)
                retorno.Link = "http://suporte.example/wbfHome.aspx?Usr=" & strLoginSite & "&Senha=" & strSenhaSite & "&Acao=MntAtendimento"
                retorno.Sucesso = True
            Else
                If objRegistro.VerificarTipoBancoTeste Then
                    'Se o tipo do banco for um banco de testes, ao clicar no link do atendimento será direcionado para o site do desenvolvimento
                    retorno.Link = "http://suporte.example/wbfHome.aspx"
                    retorno.Sucesso = True
                Else
                    retorno.Mensagem = "Para ter acesso ao cadastro de atendimento no site da Talledex, é necessário que você tenha um usuário no site vinculado a esse usuário do uau!"
                    retorno.Sucesso = False
                End If
            End If


            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub AtualizarDadosPortalDoUsuarioUAU(ByVal login As String)
        Try

            Dim gerUsuario As New GerUsuarios
            Dim objUsuario As New Repositorio.Usuarios
            Dim strSenhaSite As String
            objUsuario = gerUsuario.ConsultarUsuarioPorChave(login)
            If objUsuario.LoginSiteuau_usr <> "" Then
                strSenhaSite = clsCrypto.DesCriptografaPortalUAU(SuporteNetSite.Usuario().ConsultarUsuarioSupnet(objUsuario.LoginSiteuau_usr))
                gerUsuario.AlterarDadosPortalDoUsuarioUAU(login, objUsuario.Email_usr, objUsuario.LoginSiteuau_usr, criptografia.CriptografaSenhaUAU(strSenhaSite))
            End If



        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '''<summary>Efetiva a ação escolhida e grava os dados do usuário do site no uau.</summary>
    ''' <paramname="emailUsuario">Novo Email do Usuário.</param>
    ''' <paramname="loginSite">Login do usuário no site.</param>
    ''' <paramname="senhaSite">Senha do usuário no site.</param>
    ''' <paramname="login">Login do usuário.</param>
    ''' <paramname="numEmpresa">Código da Empresa a qual o usuário será vinculado</param>
    ''' <paramname="novoUsuario">Se True criará um novo usuário no Site para ser vinculado ao usuário do uau do contrário tentará vincular a um usuário já existente no site.</param>
    ''' <paramname="desvincUsuario">Se True desvincula o usuário do uau do usuário do Site.</param>
    ''' <paramname="alterarUsuario">Se True altera o email e a senha do usuário vinculado.</param>
    '''<remarks>Data: 10/11/2009; Cria método</remarks>
    Public Function GravarDadosDoUsuarioSiteUau(ByVal emailUsuario As String, ByVal loginSite As String, ByVal senhaSite As String, ByVal login As String, ByVal numEmpresa As Integer, ByVal novoUsuario As Boolean, _
                                                ByVal desvincUsuario As Boolean, ByVal alterarUsuario As Boolean) As String
        Dim objUsuarioUauVinculado As New Repositorio.Usuarios
        Dim oResultado As String = String.Empty 'Será utilizado para identificar o resultado da comunicação com o site
        Dim gerUsuario As New GerUsuarios
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            If novoUsuario Then 'Deve-se verificar se é inserção de um novo usuário ou vincular um usuário já cadastrado para ser efetuada a ação correta
                oResultado = CriarNovoUsuarioVinculado(loginSite, senhaSite, emailUsuario, numEmpresa)
            ElseIf alterarUsuario Then
                oResultado = AlterarUsuarioVinculado(loginSite, senhaSite, emailUsuario)
            ElseIf desvincUsuario Then
                oResultado = DesvincularUsuario(loginSite)
            Else
                oResultado = VincularUsrSiteAoUsrUau(loginSite, senhaSite, emailUsuario, numEmpresa)
            End If

            If InStr(oResultado, "sucesso") = 0 Then
                Return oResultado
            Else
                resultadoExecucao.Sucesso = True
                If resultadoExecucao.Sucesso Then
                    If desvincUsuario Then
                        loginSite = Nothing
                        senhaSite = Nothing
                    Else
                        senhaSite = clsCrypto.CriptografaSenhaUAU(senhaSite)
                    End If
                    gerUsuario.AlterarDadosPortalDoUsuarioUAU(login, emailUsuario, loginSite, senhaSite)
                End If
                Return oResultado
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ReceberAtualizacoesDadosUau(ByVal acao As String, ByVal numEmp As Integer, ByVal script As String, ByVal controle As Integer) As Boolean
        Try
            Return SuporteNetSite.AtuAutomatica.ReceberAtualizacoesDadosUau(acao, numEmp, script, controle)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function BuscarUrlApiProducaoEmpresa() As String
        Dim gerConfiguracoesUau As New GerConfiguracoesUAU
        Try
            Dim codigoTalledex = gerConfiguracoesUau.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")
            If codigoTalledex = "-1" Then
                Return String.Empty
            End If
            Return SuporteNetSite.Empresa(5000).ConsultarURLApiProducaoUAU(codigoTalledex)
        Catch
            Return String.Empty
        End Try
    End Function

    Public Function ConsultarAtualizacoesDadosUauIntervaloDatas(ByVal tabela As String, ByVal dataVerificacaoInicial As DateTime, ByVal dataVerificacaoFinal As DateTime, ByVal versaoVerificacao As String, ByVal novaVersao As Boolean, ByVal controle As Integer) As String
        Try
            Return SuporteNetSite.AtuAutomatica(0).ConsultarAtualizacoesDadosUauIntervaloDatas(tabela, dataVerificacaoInicial, dataVerificacaoFinal, versaoVerificacao, novaVersao, controle)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarAtualizacoesDadosUau(ByVal tabela As String, ByVal dataVerificacaoInicial As DateTime, ByVal versaoVerificacao As String, ByVal novaVersao As Boolean, ByVal controle As Integer) As String
        Try
            Return SuporteNetSite.AtuAutomatica(0).ConsultarAtualizacoesDadosUau(tabela, dataVerificacaoInicial, versaoVerificacao, novaVersao, controle)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '''<summary>Efetua o envio para o serviço web do log de uso das funções do Sistema</summary>
    '''<remarks>Data: 30/11/2009; Cria método</remarks>
    Public Sub EnviarLogUsoSistema()
        Dim acao As New AcaoEnviarLogUsoSistema

        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Sub

    '''<summary>Efetua o envio para o serviço web do log de SQL</summary>
    '''<remarks>Data: 03/12/2013; Cria método</remarks>
    Public Sub EnviarLogSql()
        Dim acao As New AcaoEnviarLogSql

        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Sub

    '''<summary>Consulta os menus customizados por modulo e por empresa e grava nas tabelas de config. gerais e empresasconfig</summary>
    '''<remarks>Data: 16/04/2010; Cria método</remarks>
    Public Sub AtualizarMenuModulosEmpresas()
        Dim acao As New AcaoAtualizarMenusCustomizados

        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Sub

    '''<summary> Consulta os dados de Logradouro no Suporte Net e ja incorpora no banco de dados. </summary>
    '''<param name="DescricaoLogradouro">Descrição do Logradouro do Suporte Net. </param>
    '''<param name="DescricaoBairro">Descrição do Bairro do Suporte Net. </param>
    '''<param name="DescricaoCidade">Descrição da Cidade do Suporte Net. </param>
    '''<param name="CodigoUF">Codigo do Estado Federativo do Suporte Net. </param>
    '''<param name="duplicarRegInativo">Duplica registro inativo no banco local com todos os dados do Suporte Net. </param>
    Public Sub BuscaDadosLogradouros(ByVal DescricaoLogradouro As String, ByVal DescricaoBairro As String, ByVal DescricaoCidade As String, ByVal CodigoUF As String, ByVal duplicarRegInativo As Boolean)

        Try
            Dim ds As New DataSet
            Dim gerLoc As New GerLocalidade

            If DescricaoLogradouro = "" And DescricaoBairro = "" And DescricaoCidade = "" And CodigoUF <> "" Then

                Dim letras As String = "abcdefghijklmnopqrstuvxwyz"
                Dim i As Integer
                For i = 0 To 25	  'Tamanho da variável letras acima
                    DescricaoLogradouro = letras.Substring(i, 1) & "*"
                    ds = SuporteNetSite.Localidade().ConsultaLogradouro(DescricaoLogradouro, DescricaoBairro, _
                    DescricaoCidade, CodigoUF)
                    gerLoc.InserirRegistroNaTemporaria(GerLocalidade.TipoLocalidade.Logradouro, _
                    ConsultarLocalidadeSuporteNetComparandoComBDUau(ds, GerLocalidade.TipoLocalidade.Logradouro, duplicarRegInativo, DescricaoLogradouro, DescricaoBairro, DescricaoCidade, CodigoUF))
                Next
            Else
                ds = SuporteNetSite.Localidade().ConsultaLogradouro(DescricaoLogradouro, DescricaoBairro, DescricaoCidade, CodigoUF)
                gerLoc.InserirRegistroNaTemporaria(GerLocalidade.TipoLocalidade.Logradouro, ConsultarLocalidadeSuporteNetComparandoComBDUau(ds, GerLocalidade.TipoLocalidade.Logradouro, duplicarRegInativo, DescricaoLogradouro, DescricaoBairro, DescricaoCidade, CodigoUF))
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    '''<summary> Consulta os dados de Bairro no Suporte Net e ja incorpora no banco de dados. </summary>
    '''<param name="DescricaoBairro">Descrição do Bairro do Suporte Net. </param>
    '''<param name="DescricaoCidade">Descrição da Cidade do Suporte Net. </param>
    '''<param name="CodigoUF">Codigo do Estado Federativo do Suporte Net. </param>
    '''<param name="duplicarRegInativo">Duplica registro inativo no banco local com todos os dados do Suporte Net. </param>
    Public Sub BuscaDadosBairro(ByVal DescricaoBairro As String, ByVal DescricaoCidade As String, ByVal CodigoUF As String, ByVal duplicarRegInativo As Boolean)
        Dim ds As New DataSet
        Dim gerLoc As New GerLocalidade
        Try
            ds = SuporteNetSite.Localidade().ConsultaBairro(DescricaoBairro, DescricaoCidade, CodigoUF)
            gerLoc.InserirRegistroNaTemporaria(GerLocalidade.TipoLocalidade.Bairro, ConsultarLocalidadeSuporteNetComparandoComBDUau(ds, GerLocalidade.TipoLocalidade.Bairro, duplicarRegInativo))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '''<summary>Envia Notificacao para a empresa cliente logado.</summary>
    '''<param name="empresa">Codigo da Empresa logado.</param>
    '''<param name="dados">Dados da Notificacao.</param>
    '''<param name="acao">Acao da Notificacao.</param>
    '''<remarks>Data: 11/11/2013; Cria método</remarks>
    Public Sub EnviarNotificacao(ByVal empresa As Integer, ByVal dados As String, ByVal acao As Byte)
        Try
            SuporteNetSite.Notificacao().EnviarNotificacao(empresa, dados, acao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '''<summary> Consulta os dados de Cidade no Suporte Net e ja incorpora no banco de dados. </summary>
    '''<param name="DescricaoCidade">Descrição da Cidade do Suporte Net. </param>
    '''<param name="CodigoUF">Codigo do Estado Federativo do Suporte Net. </param>
    '''<param name="duplicarRegInativo">Duplica registro inativo no banco local com todos os dados do Suporte Net. </param>
    Public Sub BuscaDadosCidade(ByVal DescricaoCidade As String, ByVal CodigoUF As String, ByVal duplicarRegInativo As Boolean)
        Dim ds As New DataSet
        Dim rsCidade As New UAUADODB.Recordset
        Dim gerLoc As New GerLocalidade
        Try
            ds = SuporteNetSite.Localidade().ConsultaCidade(DescricaoCidade, CodigoUF)
            gerLoc.InserirRegistroNaTemporaria(GerLocalidade.TipoLocalidade.Cidade, ConsultarLocalidadeSuporteNetComparandoComBDUau(ds, GerLocalidade.TipoLocalidade.Cidade, duplicarRegInativo))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '''<summary> Consulta os dados de Unidades Federativas no Suporte Net e ja incorpora no banco de dados</summary>
    '''<param name="CodigoUnid">Codigos de Unidades Federativas do Suporte Net. </param>
    Public Sub BuscaDadosUnidFederativas(Optional ByVal CodigoUnid As String = "")
        Dim ds As New DataSet
        Dim gerLoc As New GerLocalidade
        Try
            ds = SuporteNetSite.Localidade().ConsultaUndfederativa(CodigoUnid)
            gerLoc.InserirRegistroNaTemporaria(GerLocalidade.TipoLocalidade.Uf, ds.Tables(0))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '''<summary> Consulta os dados de Nações no Suporte Net e ja incorpora no banco de dados</summary>
    '''<param name="CodigoNacao">Codigos de Nações do Suporte Net. </param>
    Public Sub BuscaDadosNacoes(Optional ByVal CodigoNacao As String = "")
        Dim ds As New DataSet
        Dim gerLoc As New GerLocalidade
        Try
            ds = SuporteNetSite.Localidade().ConsultaNacao(CodigoNacao)
            gerLoc.InserirRegistroNaTemporaria(GerLocalidade.TipoLocalidade.Nacao, ds.Tables(0))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '''<summary>Para cada região (logradouro, bairro, cidade, estado) realiza a consulta no banco e altera o resultado setando 1 para que o registro seja atualizado.</summary>
    '''<param name="tabelaDados">Tabela contendo os dados do suporte net que devem ser comparados com o banco de dados do uau.</param>
    '''<remarks>Data: 25/08/2008; Cria método</remarks>
    Private Function ConsultarLocalidadeSuporteNetComparandoComBDUau(ByVal tabelaDados As DataSet, _
        ByVal tipoLocalidade As GerLocalidade.TipoLocalidade, _
        ByVal duplicarRegInativo As Boolean, _
        Optional ByVal descricaoLogra As String = "", _
        Optional ByVal descricaoBairro As String = "", _
        Optional ByVal descricaoCidade As String = "", _
        Optional ByVal codigoUF As String = ""
    ) As DataTable

        Dim consultaSql As String
        Dim resultOperador As Recordset = New UAUADODB.Recordset
        Dim campoSql As String
        Dim objetoLogradouro As Repositorio.Logradouro

        Try

            tabelaDados.Tables(0).Columns.Add("Atualizar_loc", GetType(Integer))

            Select Case tipoLocalidade
                Case GerLocalidade.TipoLocalidade.Logradouro
                    consultaSql = " SELECT Desc_Logr, AtInat_logr, CodigoDNE_brr, Desc_brr, CodigoDNE_cid, Desc_cid, DescUF_cid, CodigoDNE_logBrr, CEP_Logr  " & _
                    " FROM Logradouro WITH(NOLOCK)" & _
                    "         INNER JOIN LogBairro             " & _
                    "            ON NumLogr_logBrr = Num_logr" & _
                    "        INNER JOIN Bairro             " & _
                    "            ON Num_brr = NumBrr_logBrr " & _
                    "         INNER JOIN Cidades             " & _
                    "            ON NumCid_brr = Num_cid" & _
                    " WHERE "

                    campoSql = ""

                    'Monta o filtro
                    If descricaoLogra <> "" Then

                        If InStr(descricaoLogra, "*") > 0 Then
                            consultaSql = consultaSql & " Desc_Logr LIKE '" & Replace(Replace(descricaoLogra.ToString, "*", "%"), "'", "''") & "'"
                        Else
                            consultaSql = consultaSql & " Desc_Logr = '" & Replace(descricaoLogra.ToString, "'", "''") & "'"
                        End If

                    End If

                    If descricaoBairro <> "" Then
                        If descricaoLogra <> "" Then
                            campoSql = " AND"
                        End If

                        consultaSql = consultaSql & campoSql & " Desc_brr = '" & Replace(descricaoBairro.ToString, "'", "''") & "'"
                    End If

                    campoSql = ""

                    If descricaoCidade <> "" Then
                        If descricaoLogra <> "" Or descricaoBairro <> "" Then
                            campoSql = " AND"
                        End If

                        consultaSql = consultaSql & campoSql & " Desc_cid = '" & Replace(descricaoCidade.ToString, "'", "''") & "'"
                    End If

                    campoSql = ""

                    If codigoUF <> "" Then
                        If descricaoLogra <> "" Or descricaoBairro <> "" Or descricaoCidade <> "" Then
                            campoSql = " AND"
                        End If

                        consultaSql = consultaSql & campoSql & " DescUF_cid = '" & Replace(codigoUF.ToString, "'", "''") & "'"
                    End If

                    objetoLogradouro = New Repositorio.Logradouro()
                    objetoLogradouro.loadDefaultView(consultaSql)


                    For i As Int32 = 0 To tabelaDados.Tables(0).Rows.Count - 1

                        'Realiza a consulta trazendo o logradouro do suporte net e comparando com o bd do uau
                        If objetoLogradouro.RowCount > 0 Then

                            objetoLogradouro.Filter = "CEP_Logr = '" & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("CEP_log"), String)) & _
                            "' AND Desc_Logr = '" & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("Descricao_log"), String)) & _
                            "' OR CodigoDNE_logBrr = " & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("CodigoDNE_logb"), String))

                            If objetoLogradouro.RowCount > 0 Then
                                objetoLogradouro.Sort = "AtInat_logr ASC"

                                'Seta se o sistema deve atualizar o registro
                                If duplicarRegInativo And objetoLogradouro.DefaultView.Fields("AtInat_logr").Value Then
                                    tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 0 'Caso o bd do uau já possua um registro inativo e com os mesmos dados, não deve atualizar o registro.
                                Else
                                    tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 1
                                End If

                            Else
                                tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 0 'Caso não exista o registro no bd do uau, não deve atualizar o registro
                            End If

                            objetoLogradouro.Filter = ""


                        Else
                            tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 0 'Caso não exista o logradouro no bd do uau, não deve atualizar o registro
                        End If
                    Next

                Case GerLocalidade.TipoLocalidade.Cidade
                    For i As Int32 = 0 To tabelaDados.Tables(0).Rows.Count - 1

                        'Realiza a consulta trazendo a cidades do suporte net e comparando com o bd do uau
                        consultaSql = "Select Desc_cid, AtInat_cid FROM Cidades WHERE CodigoDNE_cid = '" & _
                        MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("CodigoDNE_cid"), String)) & _
                        "' OR Desc_cid = '" & _
                        MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("Descricao_cid"), String)) & _
                        "'ORDER BY AtInat_cid ASC "

                        Using cidade As New Repositorio.Cidades
                            resultOperador = cidade.LoadSqlRecordset(consultaSql)
                        End Using

                        If Not resultOperador.EOF Then
                            'Seta se o sistema deve atualizar o registro
                            If duplicarRegInativo And resultOperador.Fields("AtInat_cid").Value Then
                                tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 0 'Caso o bd do uau já possua um registro inativo e com os mesmos dados, não deve atualizar o registro.
                            Else
                                tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 1
                            End If
                        Else
                            tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 0 'Caso não exista o registro no bd do uau, não deve atualizar o registro
                        End If

                    Next

                Case GerLocalidade.TipoLocalidade.Bairro
                    For i As Int32 = 0 To tabelaDados.Tables(0).Rows.Count - 1

                        'Realiza a consulta trazendo o bairro do suporte net e comparando com o bd do uau
                        consultaSql = _
                            "SELECT Bairro.Desc_brr, Bairro.AtInat_brr FROM Bairro " & _
                            "         INNER JOIN Cidades    AS c " & _
                            "            ON c.CodigoDNE_cid = " & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("CodigoDNE_cid"), String)) & _
                            " OR c.Desc_cid = '" & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("Descricao_cid"), String)) & _
                            "'              AND c.DescUF_cid = '" & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("Codigo_uf"), String)) & _
                            "'              AND c.Num_cid = NumCid_brr" & _
                            " WHERE CodigoDNE_brr = " & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("CodigoDNE_brr"), String)) & _
                            "        OR Desc_brr = '" & _
                            MetodosGerais.TrocarCaracteresEspeciais(CType(tabelaDados.Tables(0).Rows(i).Item("Descricao_brr"), String)) & _
                            "'ORDER BY Bairro.AtInat_brr ASC"

                        Using bairro As New Repositorio.Bairro
                            resultOperador = bairro.LoadSqlRecordset(consultaSql)
                        End Using

                        If Not resultOperador.EOF Then
                            'Seta se o sistema deve atualizar o registro
                            If duplicarRegInativo And resultOperador.Fields("AtInat_brr").Value Then
                                tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 0 'Caso o bd do uau já possua um registro inativo e com os mesmos dados, não deve atualizar o registro.
                            Else
                                tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 1
                            End If
                        Else
                            tabelaDados.Tables(0).Rows(i).Item("Atualizar_loc") = 0 'Caso não exista o registro no bd do uau, não deve atualizar o registro
                        End If

                    Next
            End Select

            Return tabelaDados.Tables(0)

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Verifica no registro do Windows se a aplicação está instalada (opcionalmente até a versão informada).
    ''' </summary>
    Public Function VerificaAplicacaoInstalada(ByVal nomeAplicacao As String, Optional ByVal versaoAplicacao As String = "") As Boolean
        Try
            Using chaveUninstall As RegistryKey = Registry.LocalMachine.OpenSubKey(REGKEY)
                Dim buscaValor = (From subKey In chaveUninstall.GetSubKeyNames()
                                  Select subKey, chave = chaveUninstall.OpenSubKey(subKey)).
                                  Select(Function(item)
                                             Using item.chave
                                                 Return New With {.nome = item.chave.GetValue("DisplayName"), .versao = item.chave.GetValue("DisplayVersion")}
                                             End Using
                                         End Function)

                If (versaoAplicacao.Equals("")) Then
                    For Each reg In buscaValor
                        If (Not reg Is Nothing AndAlso (Not reg.nome Is Nothing)) Then
                            If (reg.nome.ToUpper().ToString.Equals(nomeAplicacao.ToUpper().ToString())) Then
                                Return True
                            End If
                        End If
                    Next
                Else
                    For Each reg In buscaValor
                        If (Not reg Is Nothing AndAlso (Not reg.nome Is Nothing)) Then
                            If (reg.nome.ToUpper().ToString.Equals(nomeAplicacao.ToUpper().ToString())) Then
                                Dim versaoAplicacaoLocal As String = Trim(reg.versao.ToString.Trim())
                                Dim versaoAplicacaoParam As String = versaoAplicacao

                                If (CompararVersoes(versaoAplicacaoLocal, versaoAplicacaoParam) <= 0) Then
                                    Return True
                                End If
                            End If
                        End If
                    Next
                End If
            End Using

            Using chaveUninstallWow As RegistryKey = Registry.LocalMachine.OpenSubKey(REGKEY_WOW)
                If (Not chaveUninstallWow Is Nothing) Then
                    Dim buscaValorWow = (From subKey In chaveUninstallWow.GetSubKeyNames()
                                         Select subKey, chave = chaveUninstallWow.OpenSubKey(subKey)).
                                         Select(Function(item)
                                                    Using item.chave
                                                        Return New With {.nome = item.chave.GetValue("DisplayName"), .versao = item.chave.GetValue("DisplayVersion")}
                                                    End Using
                                                End Function)

                    If (versaoAplicacao.Equals("")) Then
                        For Each regWow In buscaValorWow
                            If (Not regWow Is Nothing AndAlso (Not regWow.nome Is Nothing)) Then
                                If (regWow.nome.ToUpper().ToString.Equals(nomeAplicacao.ToUpper().ToString())) Then
                                    Return True
                                End If
                            End If
                        Next
                    Else
                        For Each regWow In buscaValorWow
                            If (Not regWow Is Nothing AndAlso (Not regWow.nome Is Nothing)) Then
                                If (regWow.nome.ToUpper().ToString.Equals(nomeAplicacao.ToUpper().ToString())) Then
                                    Dim versaoAplicacaoLocal As String = Trim(regWow.versao.ToString.Trim())
                                    Dim versaoAplicacaoParam As String = versaoAplicacao

                                    If (CompararVersoes(versaoAplicacaoLocal, versaoAplicacaoParam) <= 0) Then
                                        Return True
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End Using

            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Private Function CompararVersoes(ByVal versaoA As String, ByVal versaoB As String) As Integer
        Dim partesA As String() = versaoA.Split("."c)
        Dim partesB As String() = versaoB.Split("."c)
        For i As Integer = 0 To Math.Max(partesA.Length, partesB.Length) - 1
            Dim numA As Long = If(i < partesA.Length AndAlso partesA(i).Trim() <> "", Convert.ToInt64(partesA(i)), 0L)
            Dim numB As Long = If(i < partesB.Length AndAlso partesB(i).Trim() <> "", Convert.ToInt64(partesB(i)), 0L)
            If numA <> numB Then
                Return numA.CompareTo(numB)
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Retorna a versão da aplicação instalada, consultando o registro do Windows.
    ''' </summary>
    Public Function BuscaVersaoAplicacaoInstalada(ByVal nomeAplicacao As String) As String
        Try
            Using chaveUninstall As RegistryKey = Registry.LocalMachine.OpenSubKey(REGKEY)
                Dim buscaValor = (From subKey In chaveUninstall.GetSubKeyNames()
                                  Select subKey, chave = chaveUninstall.OpenSubKey(subKey)).
                                  Select(Function(item)
                                             Using item.chave
                                                 Return New With {.nome = item.chave.GetValue("DisplayName"), .versao = item.chave.GetValue("DisplayVersion")}
                                             End Using
                                         End Function)

                For Each reg In buscaValor
                    If (Not reg Is Nothing AndAlso (Not reg.nome Is Nothing)) Then
                        If (reg.nome.ToUpper().ToString.Equals(nomeAplicacao.ToUpper().ToString())) Then
                            Return reg.versao.ToString()
                        End If
                    End If
                Next
            End Using

            Using chaveUninstallWow As RegistryKey = Registry.LocalMachine.OpenSubKey(REGKEY_WOW)
                If (Not chaveUninstallWow Is Nothing) Then
                    Dim buscaValorWow = (From subKey In chaveUninstallWow.GetSubKeyNames()
                                         Select subKey, chave = chaveUninstallWow.OpenSubKey(subKey)).
                                         Select(Function(item)
                                                    Using item.chave
                                                        Return New With {.nome = item.chave.GetValue("DisplayName"), .versao = item.chave.GetValue("DisplayVersion")}
                                                    End Using
                                                End Function)

                    For Each regWow In buscaValorWow
                        If (Not regWow Is Nothing AndAlso (Not regWow.nome Is Nothing)) Then
                            If (regWow.nome.ToUpper().ToString.Equals(nomeAplicacao.ToUpper().ToString())) Then
                                Return regWow.versao.ToString()
                            End If
                        End If
                    Next
                End If
            End Using

            Return ""
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Iniciar Sincronizacao de Desenvolvedores
    ''' </summary>
    ''' <remarks>26/09/2013; Cria o método</remarks>
    Public Sub SincronizarDesenvolvedores()
        Dim acao As New AcaoSincronizarDesenvolvedores()

        'Captura os eventos para repassar para o aplicativo pai
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Sub

    Public Function EnviarLogUsoUauApi() As Boolean
        Dim acao As New AcaoEnviarLogUsoApi()

        'Captura os eventos para repassar para o aplicativo pai
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Function

    ''' <summary>
    ''' Iniciar Sincronização de Novidades Valtevo
    ''' </summary>
    Public Function SincronizarNovidadeVersaoValtevo() As Boolean
        Dim acao As New AcaoAtualizarNovidadesValtevo()

        'Captura os eventos para repassar para o aplicativo pai
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Function

    Public Function SincronizarNovidadeVersaoValtevoUsuario() As Boolean
        Dim acao As New AcaoAtualizarNovidadesValtevoUsuario()

        'Captura os eventos para repassar para o aplicativo pai
        AddHandler acao.ExecutandoAcao, AddressOf CapturaEVENTOExecutandoAcao
        AddHandler acao.AcaoFinalizada, AddressOf CapturaEVENTOAcaoFinalizada

        acao.IniciarAcao()
    End Function

    ''' <summary>
    ''' Envia os dados a serem extraídos para o DataLake
    ''' </summary>
    Public Sub SincronizarDadosUAU(ByVal codigoCliente As Int32)

        Try
            Dim ct As CancellationTokenSource = New CancellationTokenSource()
            Task.Factory.StartNew(Sub()
                                      Try
                                          Me.IniciarSincronismoDadosUAU(codigoCliente)
                                      Catch e As Exception
                                          ct.Cancel()
                                      End Try
                                  End Sub, CType(ct, Object))
        Catch ex As Exception
            'Falha ao enviar os dados para o GCP
        End Try
    End Sub

    Private Sub IniciarSincronismoDadosUAU(ByVal codigoCliente As Int32)
        'Inicia o processo
        Try
            Dim webServiceJava As New SuporteNetSite
            Dim services As New wsAtualizadorDadosUauLink

            Dim urls As String() = services.Url.Split("/")
            services.Url = webServiceJava.RetornaUrl() & urls.GetValue(urls.GetUpperBound(0))
            AddHandler services.ConsultarExtracaoDataLakeCompleted, AddressOf ConsultarExtCallBack
            services.ConsultarExtracaoDataLakeAsync(codigoCliente)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ConsultarExtCallBack(sender As Object, e As ConsultarExtracaoDataLakeCompletedEventArgs)
        Dim gerConfiguracoesUau As New GerConfiguracoesUAU
        Dim codigoEmpresaTalledex = gerConfiguracoesUau.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")
        Dim erroExtracao As String = String.Empty

        Try
            Dim ct As CancellationTokenSource = New CancellationTokenSource()
            Task.Factory.StartNew(Sub()
                                      Dim retorno As New RetornoExtracao
                                      Dim sql As New Talledex.UAU.DAL.SqlClientEntity
                                      Dim dados As String = String.Empty
                                      Dim compactador As New Compactador

                                      Try
                                          If (e.Error Is Nothing) Then
                                              If (String.IsNullOrEmpty(e.Result)) Then
                                                  Exit Sub
                                              End If
                                              retorno = Newtonsoft.Json.JsonConvert.DeserializeObject(Of RetornoExtracao)(e.Result)
                                              If (Not retorno Is Nothing AndAlso Not retorno.extracao Is Nothing AndAlso Not String.IsNullOrEmpty(retorno.extracao.query)) Then
                                                  Try
                                                      Dim countAll As Int32 = 20000
                                                      Dim tb As DataTable
                                                      Dim limite As Int32 = 1000 'Mínimo de registros no lote
                                                      Dim qtdeLinhas As Int32 = countAll
                                                      Dim bResulImportacao As Boolean = True
                                                      Dim strQuery As String = retorno.extracao.query
                                                      Dim nrPag As Integer = 1
                                                      Dim tbAnterior As DataTable = Nothing
                                                      Dim strQueryCountColumns As String = strQuery
                                                      Dim dtCountColumns As DataTable
                                                      Dim argsQuery As Object()
                                                      'Aplica o Parametro no Momento de gerar a Query
                                                      If (strQueryCountColumns.Contains("{")) Then
                                                          ReDim argsQuery(retorno.extracao.colunas_incremento.Count - 1)
                                                          For i As Integer = 0 To retorno.extracao.colunas_incremento.Count - 1
                                                              argsQuery(i) = retorno.extracao.colunas_incremento(i).valor
                                                          Next
                                                          strQueryCountColumns = String.Format(strQueryCountColumns, argsQuery)
                                                      End If
                                                      strQueryCountColumns = System.Text.RegularExpressions.Regex.Replace(strQueryCountColumns, "select\s+top\s*\(\s*\d+\s*\)", "select", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                                                      'Consulta a estrutura da query para calcular a quantidade de linhas por página
                                                      Dim strQueryEstrutura As String = strQueryCountColumns
                                                      'Com ORDER BY na consulta, o TOP 100 PERCENT permite utilizá-la como subconsulta
                                                      If strQueryEstrutura.IndexOf("order by", StringComparison.OrdinalIgnoreCase) >= 0 Then
                                                          strQueryEstrutura = System.Text.RegularExpressions.Regex.Replace(strQueryEstrutura, "^\s*select\s", "SELECT TOP 100 PERCENT ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                                                      End If
                                                      strQueryEstrutura = "SELECT TOP 1 * FROM (" & strQueryEstrutura & ") AS Estrutura"
                                                      dtCountColumns = MetodosGerais.RetornaDataTable(sql.ExecuteSql(strQueryEstrutura))
                                                      If Not dtCountColumns Is Nothing AndAlso dtCountColumns.Columns.Count > 0 Then
                                                          Dim countColumns As Int32 = Aggregate x As DataColumn In dtCountColumns.Columns Into Count(Not x.ColumnName.Equals("Linha", StringComparison.OrdinalIgnoreCase))

                                                          qtdeLinhas = Convert.ToInt32((CDec(countAll) * 100) / countColumns)
                                                          If qtdeLinhas < limite Then
                                                              qtdeLinhas = limite
                                                          End If
                                                      End If

                                                      While bResulImportacao
                                                          'Aplica o Parametro no Momento de gerar a Query
                                                          Dim args As Object()
                                                          Dim strQueryPagination = strQuery
                                                          If (strQuery.Contains("{")) Then
                                                              ReDim args(retorno.extracao.colunas_incremento.Count - 1)
                                                              For i As Integer = 0 To retorno.extracao.colunas_incremento.Count - 1
                                                                  args(i) = retorno.extracao.colunas_incremento(i).valor
                                                              Next
                                                              strQueryPagination = String.Format(strQuery, args)
                                                          End If

                                                          ' Altera na consulta os SELECT TOP(x) pelo "select" para não ocorrer erro durante a extração
                                                          Dim strQueryOriginal As String = System.Text.RegularExpressions.Regex.Replace(strQueryPagination, "select\s+top\s*\(\s*\d+\s*\)", "select", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                                                          ' Paginação: ordenação padrão (usamos nossa própria coluna Linha)
                                                          Dim strQueryOrderBy As String = "ORDER BY (SELECT 1)" ' sempre válido

                                                          ' Captura a posição da última cláusula "ORDER BY" (não importa a maiúscula/minúscula)
                                                          Dim intIdxOrderBy As Integer = strQueryOriginal.LastIndexOf("order by", StringComparison.OrdinalIgnoreCase)

                                                          If intIdxOrderBy > 0 Then
                                                              ' Obtem o texto completo a partir do ORDER BY
                                                              Dim strOrderBy As String = strQueryOriginal.Substring(intIdxOrderBy).Trim()

                                                              ' Garante que o ORDER BY não faça parte de uma construção como por exemplo:
                                                              ' ROW_NUMBER() OVER(ORDER BY coluna) AS NumColuna
                                                              If Not strOrderBy.Contains(")") Then
                                                                  strQueryOriginal = strQueryOriginal.Substring(0, intIdxOrderBy)
                                                                  strQueryOrderBy = strOrderBy
                                                              End If
                                                          End If

                                                          Dim firstDataLackTable As Int32 = ((nrPag - 1) * qtdeLinhas) + 1
                                                          Dim lastDataLackTable As Int32 = nrPag * qtdeLinhas

                                                          retorno.extracao.query = "WITH CTE AS ( SELECT ROW_NUMBER() OVER (" & strQueryOrderBy & ") AS Linha, * " &
                                                          " FROM (" & strQueryOriginal & ") AS Base ) SELECT * FROM CTE WHERE Linha BETWEEN " & firstDataLackTable & " AND " & lastDataLackTable &
                                                          " ORDER BY Linha"

                                                          tb = MetodosGerais.RetornaDataTable(sql.ExecuteSql(retorno.extracao.query))
                                                          If tb Is Nothing OrElse tb.Rows.Count = 0 Then
                                                              If tbAnterior Is Nothing Then
                                                                  Exit While
                                                              End If
                                                              'Página vazia após uma página completa: envia o fim com os valores da página anterior
                                                              tb = tbAnterior.Clone()
                                                          End If
                                                          Dim tbIncremento As DataTable = If(tb.Rows.Count = 0, tbAnterior, tb)

                                                          Dim dadosArray As String = Newtonsoft.Json.JsonConvert.SerializeObject(tb)
                                                          If tb.Rows.Count < qtdeLinhas Then
                                                              'Última página: atualiza as colunas de incremento com o maior valor extraído
                                                              For Each colunaIncremento As ColunasIncremento In retorno.extracao.colunas_incremento
                                                                  Dim coluna = colunaIncremento.coluna.Replace("@", "").Trim()
                                                                  If tbIncremento.Columns.Contains(coluna) Then
                                                                      Dim max = tbIncremento.Compute(String.Format("MAX({0})", coluna), "")
                                                                      If Not (max Is DBNull.Value) AndAlso Not max Is Nothing Then
                                                                          If (TypeOf (max) Is DateTime) Then
                                                                              colunaIncremento.valor = CDate(max).ToString("yyyy-MM-dd") 'Corrigido devido ao retorno já vir com o horário junto e estar faltando dados na extração pois havia mais data e hora do que o registro final
                                                                          Else
                                                                              colunaIncremento.valor = max.ToString()
                                                                          End If
                                                                      End If
                                                                  End If
                                                              Next
                                                          End If
                                                          System.Threading.Thread.Sleep(10000)

                                                          Dim dadosBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(dadosArray)
                                                          Dim ms As New System.IO.MemoryStream

                                                          Using gzip As New System.IO.Compression.GZipStream(ms, System.IO.Compression.CompressionMode.Compress, True)
                                                              gzip.Write(dadosBytes, 0, dadosBytes.Length)
                                                          End Using

                                                          Dim compressed() As Byte = ms.ToArray()

                                                          Dim fim As Boolean = tb.Rows.Count < qtdeLinhas

                                                          SuporteNetSite.AtuAutomatica().EnviarDadosGCPAsync(compressed, retorno.token, retorno.extracao.cod_extracao, retorno.extracao.empresa, retorno.extracao.frequencia, Newtonsoft.Json.JsonConvert.SerializeObject(retorno.extracao.colunas_incremento), nrPag, fim)
                                                          If fim Then
                                                              'Se a extração terminou, não há mais necessidade de prosseguir
                                                              bResulImportacao = False
                                                          End If
                                                          If bResulImportacao Then
                                                              nrPag += 1
                                                              tbAnterior = tb
                                                          End If
                                                      End While
                                                  Catch ex As Exception
                                                      erroExtracao = String.Format("Consulta: {0} ### Erro 1: {1} ### StackTrace: {2}", retorno.extracao.nome, ex.Message, ex.StackTrace)
                                                      If Not IsNothing(ex.InnerException) Then
                                                          erroExtracao = erroExtracao + " ### InnerEx: " + ex.InnerException.Message + " ### InnerExStackTrace: " + ex.InnerException.StackTrace
                                                      End If
                                                      System.Threading.Thread.Sleep(1000)
                                                      SuporteNetSite.Notificacao().EnviarNotificacaoAsync(codigoEmpresaTalledex, erroExtracao, 5)
                                                  End Try
                                              End If
                                          End If
                                      Catch ex As Exception
                                          erroExtracao = String.Format("Consulta: 0 ### Erro 2: {0} ### StackTrace: {1}", ex.Message, ex.StackTrace)
                                          If Not IsNothing(ex.InnerException) Then
                                              erroExtracao = erroExtracao + " ### InnerEx: " + ex.InnerException.Message + " ### InnerExStackTrace: " + ex.InnerException.StackTrace
                                          End If
                                          System.Threading.Thread.Sleep(1000)
                                          SuporteNetSite.Notificacao().EnviarNotificacaoAsync(codigoEmpresaTalledex, erroExtracao, 5)
                                          Throw
                                      Finally
                                          retorno = Nothing
                                          sql.Dispose()
                                          GC.Collect()
                                      End Try
                                  End Sub, CType(ct, Object))
        Catch ex As Exception
            erroExtracao = String.Format("Consulta: 0 ### Erro 2: {0} ### StackTrace: {1}", ex.Message, ex.StackTrace)
            If Not IsNothing(ex.InnerException) Then
                erroExtracao = erroExtracao + " ### InnerEx: " + ex.InnerException.Message + " ### InnerExStackTrace: " + ex.InnerException.StackTrace
            End If
            System.Threading.Thread.Sleep(1000)
            SuporteNetSite.Notificacao().EnviarNotificacaoAsync(codigoEmpresaTalledex, erroExtracao, 5)
        End Try

    End Sub

    Public Sub SincronizarEventosUAU(ByVal codigoEmpresa As Int32)

        Try
            Dim ct As CancellationTokenSource = New CancellationTokenSource()
            Task.Factory.StartNew(Sub()
                                      Try
                                          Me.IniciarSincronismoEventosUAU(codigoEmpresa)
                                      Catch e As Exception
                                          ct.Cancel()
                                      End Try
                                  End Sub, CType(ct, Object))
        Catch ex As Exception
            'Falha ao enviar os dados para o GCP
        End Try
    End Sub

    Private Sub IniciarSincronismoEventosUAU(ByVal codigoEmpresa As Int32)
        'Inicia o processo
        Try
            Dim webServiceJava As New SuporteNetSite
            Dim services As New wsAtualizadorDadosUauLink

            Dim urls As String() = services.Url.Split("/")
            services.Url = webServiceJava.RetornaUrl() + urls(urls.GetUpperBound(0))
            AddHandler services.ConsultarEventosPorEmpresaCompleted, AddressOf ConsultarEventosCallback
            services.ConsultarEventosPorEmpresaAsync(codigoEmpresa)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ConsultarEventosCallback(sender As Object, e As ConsultarEventosPorEmpresaCompletedEventArgs)
        Dim gerConfiguracoesUau As New GerConfiguracoesUAU
        Dim codigoEmpresaTalledex = gerConfiguracoesUau.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)
        Dim erroExtracao As String = String.Empty
        Try
            Dim ct As CancellationTokenSource = New CancellationTokenSource()
            Task.Factory.StartNew(Sub()
                                      Dim retorno As New List(Of EventosExtracao)
                                      Dim sql As New Talledex.UAU.DAL.SqlClientEntity
                                      Dim json As String = String.Empty

                                      Try
                                          If (e.Error Is Nothing) Then
                                              If (String.IsNullOrEmpty(e.Result)) Then
                                                  Exit Sub
                                              End If
                                              Try
                                                  retorno = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of EventosExtracao))(e.Result)
                                                  If retorno.Count > 0 Then
                                                      json = Newtonsoft.Json.JsonConvert.SerializeObject(MetodosGerais.RetornaDataTable(sql.ExecuteSql(retorno.Item(0).QueryEvento)))
                                                      SuporteNetSite.AtuAutomatica().RecebeDadosEventos(retorno.Item(0).CodigoEvPayload, retorno.Item(0).CodigoEvento, Convert.ToInt32(codigoEmpresaTalledex), json)
                                                  End If
                                              Catch ex As Exception
                                                  If retorno.Count > 0 Then
                                                      SuporteNetSite.AtuAutomatica().RecebeDadosEventos(retorno.Item(0).CodigoEvPayload, retorno.Item(0).CodigoEvento, Convert.ToInt32(codigoEmpresaTalledex), "ERROR: " + ex.Message + " -- " + ex.StackTrace)
                                                  End If
                                                  Exit Sub
                                              End Try
                                          End If
                                      Catch ex As Exception
                                          erroExtracao = String.Format("Consulta: 0 ### Erro 2: {0} ### StackTrace: {1}", ex.Message, ex.StackTrace)
                                          If Not IsNothing(ex.InnerException) Then
                                              erroExtracao = erroExtracao + " ### InnerEx: " + ex.InnerException.Message + " ### InnerExStackTrace: " + ex.InnerException.StackTrace
                                          End If
                                          System.Threading.Thread.Sleep(1000)
                                          SuporteNetSite.Notificacao().EnviarNotificacaoAsync(CInt(codigoEmpresaTalledex), erroExtracao, 5)
                                          Throw
                                      Finally
                                          retorno = Nothing
                                          sql.Dispose()
                                          json = Nothing
                                          GC.Collect()
                                      End Try
                                  End Sub, CType(ct, Object))
        Catch ex As Exception
            erroExtracao = String.Format("Consulta: 0 ### Erro 2: {0} ### StackTrace: {1}", ex.Message, ex.StackTrace)
            If Not IsNothing(ex.InnerException) Then
                erroExtracao = erroExtracao + " ### InnerEx: " + ex.InnerException.Message + " ### InnerExStackTrace: " + ex.InnerException.StackTrace
            End If
            System.Threading.Thread.Sleep(1000)
            SuporteNetSite.Notificacao().EnviarNotificacaoAsync(CInt(codigoEmpresaTalledex), erroExtracao, 5)
        End Try

    End Sub

#End Region


#Region "Destructor"

    '''<summary>Destruct Object.</summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' Esse código foi adicionado para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
End Namespace
