Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB

''' <summary>
''' Objeto de negócio para as configurações de remessa de cobrança automática.
''' </summary>
<ComClass()>
Public Class GerRemessaCobrancaAutomatica
    Implements IDisposable


    'UPGRADE_NOTICE: A inicialização de AbrirTransacao foi movida para Class_Initialize. Clique aqui para obter mais informações: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    Private AbrirTransacao As TransactionMgr

    ''' <summary>
    ''' Método que realiza buscas de configuração de remessa de cobrança utilizando parâmetro 
    ''' "status da configuração". 
    ''' ListaInfo:  -  0 - Ativas
    '''             -  1 - Inativas
    '''             -  2 - Todas
    ''' </summary>
    Public Function BuscarConfiguracaoRemessaCobranca(ByVal StatusConfiguracao As Byte) As ConfigCobrancaAuto

        Try
            Dim infoConfig As New ConfigCobrancaAuto

            With infoConfig
                ' 0 selects active and 1 inactive configurations. 2 applies no status filter
                ' and loads all. Any other value is used as a filter as given.
                If (StatusConfiguracao <> 2) Then
                    .Where.AtInat_cca.UseParameter = False
                    .Where.AtInat_cca.Value = StatusConfiguracao
                End If

                ' "AND" combines every Where condition that was set. With no condition set,
                ' the whole table is loaded.
                infoConfig.Query.Load("AND")
            End With

            BuscarConfiguracaoRemessaCobranca = infoConfig

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Método que realiza busca de empresas e obras parametrizadas para bloqueio de 
    ''' remessa de cobrança utilizando parâmetro "number da configuração".
    ''' </summary>
    ''' <param name="NumeroConfiguracao">Number da configuração.</param>
    Public Function BuscarConfiguracaoRemessaCobrancaPorObra(ByVal NumeroConfiguracao As Integer) As ConfigCobrancaAutoObras
        Try

            Dim infoConfigObras As New ConfigCobrancaAutoObras
            With infoConfigObras
                'Fazendo join para obter dados das empresas
                With .Query
                    .AddResultColumn("NumCca_ccao")
                    .AddResultColumn("Empresa_ccao")
                    ' The joined description is aliased so the result exposes it as
                    ' DescEmp_ccao alongside the table's own columns.
                    .AddResultColumn("Desc_emp", "DescEmp_ccao")
                    .AddResultColumn("Obra_ccao")
                    .AddResultColumn("Descr_obr", "DescObra_ccao")
                    .AddResultColumn("UsrCad_ccao")
                    .AddResultColumn("DataCad_ccao")
                End With

                ' Left joins keep configuration rows whose company or site has no match; their
                ' description columns come back null.
                infoConfigObras.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.LeftJoin)
                infoConfigObras.Joins.Item("Empresas").Empresa_ccao.JoinColumn = "Codigo_emp"
                infoConfigObras.Query.Joins.Item("Empresas").AddResultColumnFromJoinedTable("Desc_emp")

                infoConfigObras.Joins.Add("Obras", DAL.JoinParameter.enumJoinType.LeftJoin)
                infoConfigObras.Joins.Item("Obras").Obra_ccao.JoinColumn = "Cod_obr"
                ' The site is joined on both company and site code, so a site code matches
                ' only within its own company.
                infoConfigObras.Joins.Item("Obras").Empresa_ccao.JoinColumn = "Empresa_obr"
                infoConfigObras.Query.Joins.Item("Obras").AddResultColumnFromJoinedTable("Descr_obr")

                .Where.NumCca_ccao.UseParameter = False
                .Where.NumCca_ccao.Value = NumeroConfiguracao

                infoConfigObras.Query.Load("AND")

                BuscarConfiguracaoRemessaCobrancaPorObra = infoConfigObras

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que realiza busca de tipo de parcelas para geração de remessa de cobrança 
    ''' utilizando parâmetro "number da configuração".
    ''' </summary>
    ''' <param name="NumeroConfiguracao">Number da configuração.</param>
    Public Function BuscarConfiguracaoRemessaCobrancaParcelas(ByVal NumeroConfiguracao As Integer) As ConfigCobrancaAutoTipoParc
        Try
            Dim infoConfigTpars As New ConfigCobrancaAutoTipoParc

            With infoConfigTpars


                .Query.AddResultColumn("NumCca_ccatp")
                .Query.AddResultColumn("TipoParGerar_ccatp")
                .Query.AddResultColumn("UsrCad_ccatp")
                .Query.AddResultColumn("DataCad_ccatp")
                ' The instalment description is exposed under the alias DescTipoParc_ccatp.
                .Query.AddResultColumn("Descricao_par", "DescTipoParc_ccatp")
                'Fazendo join para exibir a descrição do tipo de parcela
                infoConfigTpars.Joins.Add("Parcelas", DAL.JoinParameter.enumJoinType.LeftJoin)
                infoConfigTpars.Joins.Item("Parcelas").TipoParGerar_ccatp.JoinColumn = "Tipo_par"

                .Where.NumCca_ccatp.UseParameter = False
                .Where.NumCca_ccatp.Value = NumeroConfiguracao

                infoConfigTpars.Query.Load("AND")
            End With

            'Retornando dados obtidos
            BuscarConfiguracaoRemessaCobrancaParcelas = infoConfigTpars

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que realiza busca de status e cobrança para geração de remessa de cobrança 
    ''' utilizando parâmetro "number da configuração".
    ''' </summary>
    ''' <param name="NumeroConfiguracao">Number da configuração.</param>
    Public Function BuscarConfiguracaoRemessaCobrancaStatusCob(ByVal NumeroConfiguracao As Integer) As ConfigCobrancaAutoStatusCob
        Dim infoConfigStatusCob As New ConfigCobrancaAutoStatusCob
        Try
            With infoConfigStatusCob

                'Fazendo join para exibir a descrição do status
                .Query.AddResultColumn("NumCca_ccasc")
                .Query.AddResultColumn("CodigoStc_ccasc")
                ' The status description is exposed under the alias DescStc_ccasc. The left
                ' join keeps status rows with no matching code, and their description comes
                ' back null.
                .Query.AddResultColumn("Desc_stc", "DescStc_ccasc")
                .Query.AddResultColumn("UsrCad_ccasc")
                .Query.AddResultColumn("DataCad_ccasc")
                infoConfigStatusCob.Joins.Add("StatusCobranca", DAL.JoinParameter.enumJoinType.LeftJoin)
                infoConfigStatusCob.Joins.Item("StatusCobranca").CodigoStc_ccasc.JoinColumn = "Codigo_stc"
                infoConfigStatusCob.Query.Joins("StatusCobranca").AddResultColumnFromJoinedTable("Desc_stc")

                .Where.NumCca_ccasc.UseParameter = False
                .Where.NumCca_ccasc.Value = NumeroConfiguracao

                infoConfigStatusCob.Query.Load("AND")
            End With

            'Retornando dados obtidos
            BuscarConfiguracaoRemessaCobrancaStatusCob = infoConfigStatusCob


        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscaConfiguracaoRemessaCobrancaPorDiaExecucao(ByVal dia As Byte) As ConfigCobrancaAuto
        Dim infoConfig As New ConfigCobrancaAuto
        Try
            ' Se o dia é o último do mês, considerar dia 31 também...CAso contrário, não funciona
            If Day(Comp.MetodosGerais.RetornaInicioFimMes(Comp.Enumeradores.TipoDataRetorno.FinalMes, Date.Now)) = dia Then
                Select Case dia
                    Case 28, 29, 30
                        infoConfig.Where.ExecutarTodoDia_cca.Operator = WhereParameter.Operand.In
                        infoConfig.Where.ExecutarTodoDia_cca.Value = dia & "," & 31
                    ' On day 31, or on any day that is not the month's last, only the exact
                    ' day is matched.
                    Case Else
                        infoConfig.Where.ExecutarTodoDia_cca.UseParameter = False
                        infoConfig.Where.ExecutarTodoDia_cca.Value = dia
                End Select
            Else
                infoConfig.Where.ExecutarTodoDia_cca.UseParameter = False
                infoConfig.Where.ExecutarTodoDia_cca.Value = dia
            End If

            With infoConfig
                ' Only configurations with AtInat_cca = 0 that are not recurrent are returned
                ' here. Recurrent ones are loaded by
                ' BuscaConfiguracaoRemessaCobrancaRecorrente regardless of day.
                infoConfig.Where.AtInat_cca.UseParameter = False
                infoConfig.Where.AtInat_cca.Value = 0
                infoConfig.Where.ExecutarRecorrente_cca.UseParameter = False
                infoConfig.Where.ExecutarRecorrente_cca.Value = 0


                infoConfig.Query.Load("AND")
            End With

            BuscaConfiguracaoRemessaCobrancaPorDiaExecucao = infoConfig

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function BuscaConfiguracaoRemessaCobrancaRecorrente() As ConfigCobrancaAuto
        Try
            ' Não podemos usar o ExecutarTodoDia_cca, pois o objetivo é pegar aquelas configurações que
            ' foram parametrizadas a de executar recorrentemente
            Using config As New ConfigCobrancaAuto
                With config
                    Dim SQL As String
                    ' Recurrent, active configurations are returned without any run-day
                    ' filter.
                    SQL = "SELECT * FROM ConfigCobrancaAuto WHERE ExecutarRecorrente_cca = 1 AND AtInat_cca = 0"
                    .LoadFromSqlRepository(SQL)
                    BuscaConfiguracaoRemessaCobrancaRecorrente = config
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Monta a clusula WHERE da pesquisa com base nos parmetros de bloqueio do status de cobrana
    ''' </summary>
    ''' <param name="numeroConfiguracao">O nmero da configurao da remessa da cobrana automtica</param>
    Public Function MontaWhereStatusCobranca(ByVal numeroConfiguracao As Integer) As String
        Dim infoConfigStatusCob As New ConfigCobrancaAutoStatusCob
        Dim SQLWhere As New StringBuilder
        Try

            ' The instance created in the declaration is replaced here by the loaded result.
            infoConfigStatusCob = BuscarConfiguracaoRemessaCobrancaStatusCob(numeroConfiguracao)

            If Not infoConfigStatusCob.DefaultView.EOF Then

                ' A null status always passes. Otherwise the receivable must avoid every
                ' blocked code. If the configuration has no status rows, nothing is appended
                ' and the method returns an empty string.
                SQLWhere.AppendLine("AND (ContasReceber.StatusCbr_Prc IS NULL OR (")

                While Not infoConfigStatusCob.DefaultView.EOF
                    ' Codes are matched only when wrapped in dashes, so code 3 gives '%-3-%'
                    ' and skips "-3-" but not "-13-". Each fragment carries its own leading
                    ' AND, and the first one is stripped after the loop.
                    SQLWhere.AppendFormat("AND   ContasReceber.StatusCbr_Prc NOT LIKE '%-{0}-%'", infoConfigStatusCob.DefaultView.Fields("CodigoStc_ccasc").Value)
                    infoConfigStatusCob.DefaultView.MoveNext()
                End While
                SQLWhere.AppendLine("))")

                ' The opening line is 45 characters plus a two-character line break, so index
                ' 47 is where the first condition starts. Removing 3 characters drops its
                ' leading "AND", leaving "OR (   ContasReceber.StatusCbr_Prc NOT LIKE ...".
                ' Any change to the opening text shifts this offset.
                SQLWhere.Remove(47, 3)

            End If

            MontaWhereStatusCobranca = SQLWhere.ToString()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <returns> O  id da configurao gravada</returns>
    Public Function GravarConfiguracao(ByRef infoConfigAuto As ConfigCobrancaAutoInfo,
                                       ByRef listaParcGerada As ConfigCobrancaAutoTipoParcInfo(),
                                       ByRef listaStatusCob As ConfigCobrancaAutoStatusCobInfo(),
                                       ByRef listaObras As ConfigCobrancaAutoObrasInfo()) As Integer
        Dim configCobAuto As New ConfigCobrancaAuto
        Dim ConfigTipoParcGerada As New ConfigCobrancaAutoTipoParc
        Dim ConfigStatusCob As New ConfigCobrancaAutoStatusCob
        Dim ConfigObras As New ConfigCobrancaAutoObras
        Try

            AbrirTransacao.BeginTransaction()

            ' An existing configuration is saved by replacement, not merge. All its sites,
            ' statuses and instalment types are deleted and then the lists are inserted again.
            ' Passing Nothing for a list therefore leaves that list empty for the
            ' configuration.
            If infoConfigAuto.Num_cca > 0 Then
                ExcluirConfigCobrancaStatusCob(infoConfigAuto.Num_cca)
                ExcluirConfigCobrancaEmpresaObras(infoConfigAuto.Num_cca)
                ExcluirConfigCobrancaTipoParc(infoConfigAuto.Num_cca)

                configCobAuto.Alter(infoConfigAuto)

            Else
                ' The child rows below take infoConfigAuto.Num_cca after this call. For a new
                ' configuration they rely on it holding the number assigned by the insert.
                configCobAuto.Insert(infoConfigAuto)
            End If

            'Incluindo obras deste filtro

            If Not IsNothing(listaObras) Then
                For Each infoObra In listaObras
                    infoObra.NumCca_ccao = infoConfigAuto.Num_cca
                    ConfigObras.Insert(infoObra)
                Next
            End If

            'Incluindo status de cobrana
            If Not IsNothing(listaStatusCob) Then
                For Each statusCob In listaStatusCob
                    statusCob.NumCca_ccasc = infoConfigAuto.Num_cca
                    ConfigStatusCob.Insert(statusCob)
                Next
            End If

            'Incluindo tipos de parcelas gerada
            If Not IsNothing(listaParcGerada) Then
                For Each tipoParc In listaParcGerada
                    tipoParc.NumCca_ccatp = infoConfigAuto.Num_cca
                    ConfigTipoParcGerada.Insert(tipoParc)
                Next
            End If
            AbrirTransacao.CommitTransaction()
            GravarConfiguracao = infoConfigAuto.Num_cca
        Catch ex As Exception
            ' Rolling back also restores the child rows deleted above, so a failed save keeps
            ' the previous configuration intact.
            AbrirTransacao.RollbackTransaction()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rotina para execluso dos status de cobrana da configurao
    ''' </summary>
    Private Sub ExcluirConfigCobrancaStatusCob(ByVal CodigoConfig As Integer)
        Dim sql As New StringBuilder
        Dim ConfigSal As New ConfigCobrancaAutoStatusCob

        Try
            sql.Clear()
            ' CodigoConfig is an Integer, so only a number is formatted into the statement.
            sql.AppendFormat("DELETE FROM ConfigCobrancaAutoStatusCob WHERE NumCca_ccasc ={0}", CodigoConfig)

            ConfigSal.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            'Trata exceo
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exclui os tipos de parcelas com o cdigo igual ao parmetro da funo
    ''' </summary>
    Private Sub ExcluirConfigCobrancaTipoParc(ByVal CodigoConfig As Integer)
        Dim sql As New StringBuilder
        Dim ConfigSal As New ConfigCobrancaAutoTipoParc
        Try
            sql.Clear()
            sql.AppendFormat("DELETE FROM ConfigCobrancaAutoTipoParc WHERE NumCca_ccatp ={0}", CodigoConfig)

            ConfigSal.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            'Trata Erro
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exclui empresas e obras vinculadas a esta configurao
    ''' </summary>
    Private Sub ExcluirConfigCobrancaEmpresaObras(ByVal CodigoConfig As Integer)
        Dim sql As New StringBuilder
        Dim ConfigObras As New ConfigCobrancaAutoObras
        Try
            sql.Clear()
            sql.AppendFormat("", CodigoConfig)
            sql.AppendFormat("DELETE FROM ConfigCobrancaAutoObras WHERE NumCca_ccao ={0}", CodigoConfig)

            ConfigObras.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            'Trata erro
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Deleta uma configurao de remessa de cobrana automtica
    ''' </summary>
    ''' <param name="CodigoConfiguracao"> O nmero da configurao de remessa a ser deletada</param>
    Public Sub ExcluirConfiguracaoRemessaCobrancaAutomatica(ByVal CodigoConfiguracao As Integer)
        Dim sql As New StringBuilder
        Dim configCobAuto As New ConfigCobrancaAuto
        Try
            AbrirTransacao.BeginTransaction()

            'Excluir obras vinculada
            ExcluirConfigCobrancaEmpresaObras(CodigoConfiguracao)

            'Excluir status de cobrana
            ExcluirConfigCobrancaStatusCob(CodigoConfiguracao)

            'Excluir os tipos de parcela vinculados
            ExcluirConfigCobrancaTipoParc(CodigoConfiguracao)

            'Excluir configurao
            sql.Clear()
            sql.AppendFormat("DELETE FROM ConfigCobrancaAuto WHERE Num_cca = {0}", CodigoConfiguracao)

            configCobAuto.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            AbrirTransacao.CommitTransaction()
        Catch ex As Exception
            AbrirTransacao.RollbackTransaction()
            Throw ex
        End Try
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' This class holds nothing to release. Dispose only records that it ran, so repeated
        ' calls have no effect.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region


    Public Sub New()
        ' The manager is the one bound to the constructing thread. Begin, commit and rollback
        ' in this class all act on it.
        AbrirTransacao = DAL.TransactionMgr.ThreadTransactionMgr
    End Sub
End Class
