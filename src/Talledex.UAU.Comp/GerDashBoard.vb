Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()> _
Public Class GerDashBoard
    Implements IDisposable

#Region "Members"

    Private disposedValue As Boolean

#End Region
#Region "DasboardModelo"
    ''' <summary>
    ''' Consultar modelo de dashboard por chave
    ''' </summary>
    ''' <param name="infoDashMod"></param>
    ''' <returns></returns>
    Public Function ConsultarDashboardModeloPorChave(ByVal infoDashMod As DashboardModeloInfo) As DashboardModelo
        Dim dashModelo As New DashboardModelo
        Try
            dashModelo.LoadByPrimaryKey(infoDashMod.Num_dashmod)
            Return dashModelo
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Retorna todos os registros de dashboardmodelo
    ''' </summary>
    ''' <returns>DashboardModelo</returns>
    ''' <remarks>Consultar todos os registros da tabela DashboardModelo </remarks>
    Public Function ConsultarTodosDashboardModelo() As DashboardModelo

        Dim dashMod As New DashboardModelo
        Try
            dashMod.LoadAll()
            Return dashMod
        Catch ex As Exception

            Throw
        End Try

    End Function

    Public Sub ExcluirDashboard(ByVal numeroEstrutura As Integer)
        Try
            ExcluirDashBoardModelo(numeroEstrutura, EnumOrigemVisualizadoreResultado.UAU)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exclui o modelo de um dashboard
    ''' </summary>
    ''' <param name="NumeroEstrutura">Numero da estrutura</param>
    ''' <param name="IntExtEstrut">Se a estrutura é interna ou externa</param>
    Private Sub ExcluirDashBoardModelo(ByVal numeroEstrutura As Integer, ByVal intExtEstrut As EnumOrigemVisualizadoreResultado)

        Dim strSql As New System.Text.StringBuilder
        Try
            strSql.AppendLine("DELETE FROM DashboardModelo ")
            strSql.AppendLine(" WHERE IntExtEstrut_dashmod = " & intExtEstrut.GetHashCode)
            strSql.AppendLine(" AND NumEtc_dashmod =  " & numeroEstrutura)

            Using daoDashBoardModelo As New DashboardModelo
                daoDashBoardModelo.ExecuteSql(strSql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Inserir o modelo de um Dashboards
    ''' </summary>
    ''' <param name="infoDashMod">Informações do modelo de dashboard</param>
    Private Sub InserirDashboardModelo(ByVal infoDashMod As DashboardModeloInfo)


        Dim daoDashboardModelo As New DashboardModelo
        Try
            daoDashboardModelo.Insert(infoDashMod)
        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao inserir estrutura (NumEtc_dashmod) - " & infoDashMod.NumEtc_dashmod.ToString & _
                                        ", consulta (NumCons_dashmod) - " & infoDashMod.NumCons_dashmod.ToString)
        Finally
            If Not daoDashboardModelo Is Nothing Then
                daoDashboardModelo = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Alterar o modelo de um Dashboards
    ''' </summary>
    ''' <param name="infoDashMod">Informações do modelo de dashboard</param>
    Private Sub AlterarDashboardModelo(ByVal infoDashMod As DashboardModeloInfo)


        Dim strSql As New System.Text.StringBuilder
        Dim daoDashboardModelo As New DashboardModelo
        Dim campos As New Specialized.ListDictionary

        Try

            With campos
                .Add(DashboardModelo.Parameters.Xml_dashmod, infoDashMod.Xml_dashmod)
                .Add(DashboardModelo.Parameters.Descricao_dashmod, infoDashMod.Descricao_dashmod)
                .Add(DashboardModelo.Parameters.Num_dashmod, infoDashMod.Num_dashmod)
                .Add(DashboardModelo.Parameters.NumEtc_dashmod, infoDashMod.NumEtc_dashmod)
                .Add(DashboardModelo.Parameters.NumEcg_dashmod, infoDashMod.NumEcg_dashmod)
                .Add(DashboardModelo.Parameters.NumCons_dashmod, infoDashMod.NumCons_dashmod)
                .Add(DashboardModelo.Parameters.IntExtCons_dashmod, infoDashMod.IntExtCons_dashmod)
                .Add(DashboardModelo.Parameters.IntExtEstrut_dashmod, infoDashMod.IntExtEstrut_dashmod)
            End With

            With strSql
                .AppendLine("UPDATE " & daoDashboardModelo.QuerySource & " SET ")
                .AppendLine("Xml_dashmod = @P1, ")
                .AppendLine("Descricao_dashmod = " & DashboardModelo.Parameters.Descricao_dashmod.Name)
                .AppendLine(" WHERE ")
                .AppendLine("Num_dashmod = " & DashboardModelo.Parameters.Num_dashmod.Name & " AND ")
                .AppendLine("NumEtc_dashmod = " & DashboardModelo.Parameters.NumEtc_dashmod.Name & " AND ")
                .AppendLine("NumEcg_dashmod = " & DashboardModelo.Parameters.NumEcg_dashmod.Name & " AND ")
                .AppendLine("NumCons_dashmod = " & DashboardModelo.Parameters.NumCons_dashmod.Name & " AND ")
                .AppendLine("IntExtCons_dashmod = " & DashboardModelo.Parameters.IntExtCons_dashmod.Name & " AND ")
                .AppendLine("IntExtEstrut_dashmod = " & DashboardModelo.Parameters.IntExtEstrut_dashmod.Name)
            End With

            daoDashboardModelo.ExecuteSql(strSql.ToString, campos, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

        Catch ex As Exception
            Throw New ExceptionUAUcomp(ex.Message & " : Erro ao alterar estrutura (NumEtc_dashmod) - " & infoDashMod.NumEtc_dashmod.ToString & _
                                        ", consulta (NumCons_dashmod) - " & infoDashMod.NumCons_dashmod.ToString)
        Finally
            If Not daoDashboardModelo Is Nothing Then
                daoDashboardModelo = Nothing
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Gravar o modelo de um Dashboards
    ''' </summary>
    ''' <param name="infoDashMod">Informações do modelo de dashboard</param>
    Public Sub GravarDashboardModelo(ByVal infoDashMod As DashboardModeloInfo)

        'Verificar se existe o modelo de dashboard cadastrado
        'Caso possua atualizar, caso não possua cadastrar
        Try

            If ConsultarDashboardModeloPorChave(infoDashMod).RowCount = 0 Then
                InserirDashboardModelo(infoDashMod)
            Else
                AlterarDashboardModelo(infoDashMod)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Dashboard"

    ''' <summary>
    ''' Consultar parâmetro de dashboard por chave
    ''' </summary>
    ''' <param name="infoDashParam"></param>
    ''' <returns></returns>
    Private Function ConsultarDashboardParametroPorChave(ByVal infoDashParam As DashboardParametroInfo) As DashboardParametro
        'Objeto de dashboard
        Dim dashParam As New DashboardParametro
        Try
            dashParam.LoadByPrimaryKey(infoDashParam.IntExtCons_dashp, infoDashParam.NumCons_dashp, infoDashParam.NumDash_dashp,
                                       infoDashParam.Parametro_dashp)

        Catch ex As Exception
            Throw
        End Try
        Return dashParam
    End Function


    ''' <summary>
    ''' Consultar parâmetros do dashboard
    ''' </summary>
    ''' <param name="numDash">Número do dashboard</param>
    ''' <returns></returns>
    Public Function ConsultarParametrosDashboard(ByVal numDash As Integer) As DashboardParametro

        'Objeto de dashboard
        Dim dashParam As New DashboardParametro
        'Criação dos joins
        Try
            dashParam.Joins.Add("ParametroGeral")
            'Condição do join
            dashParam.Joins("ParametroGeral").NumCons_dashp.JoinColumn = "NumCons_pgr"
            'Segunda condição de join
            dashParam.Joins("ParametroGeral").Parametro_dashp.JoinColumn = "Parametro_pgr"
            'Terceira condição de join
            dashParam.Joins("ParametroGeral").IntExtCons_dashp.JoinColumn = "IntExtCons_pgr"

            dashParam.Joins("ParametroGeral").AddResultColumn("*")
            dashParam.Where.NumDash_dashp.Value = numDash
            dashParam.Query.Load()
            Return dashParam
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Gravar Parametro de dashboard
    ''' </summary>
    ''' <param name="infoDashParam">Parâmetros de dashboard</param>
    Private Sub GravarDashboardParametro(ByVal infoDashParam As DashboardParametroInfo)
        Dim dashParam As New DashboardParametro
        Try

            'Consultar parâmetros dashboard por chave
            dashParam = ConsultarDashboardParametroPorChave(infoDashParam)

            'Verificar se já não existe
            'Caso não exista inserir, senão atualizar
            If dashParam.RowCount = 0 Then
                dashParam.Insert(infoDashParam)
            Else
                dashParam.Alter(infoDashParam)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gravar Dashboard
    ''' </summary>
    ''' <param name="infoDash">Informações do dashboard</param>
    Private Function InserirDashboard(ByVal infoDash As DashboardInfo) As Integer
        Try
            'Criação de campos que serão utilizados nas cláusulas
            'De agregação
            Dim propriedade As Integer

            'Objetos
            Dim dashboardMax As New Dashboard

            'Preenchimento da agregação
            dashboardMax.Aggregate.Num_dash.Function = DAL.AggregateParameter.Func.Max
            dashboardMax.Aggregate.Num_dash.Alias = "MaxDashboard"

            'Executa a consulta
            dashboardMax.Query.Load()

            'Valor de retorno de dashboard
            If dashboardMax.IsColumnNull("MaxDashboard") = True Then
                propriedade = 1
            Else
                propriedade = dashboardMax.DefaultView.Fields("MaxDashboard").Value + 1
            End If

            'Inserir
            Dim dash As New Dashboard
            infoDash.Num_dash = propriedade
            dashboardMax.Insert(infoDash)
            dashboardMax = Nothing

            Return propriedade

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Gravar Dashboard
    ''' </summary>
    ''' <param name="infoDash">Informações do dashboard</param>
    Private Sub AlterarDashboard(ByVal infoDash As DashboardInfo)
        Dim daoDashboard As New Dashboard
        Try
            daoDashboard.Alter(infoDash)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Consultar dashboard por chave
    ''' </summary>
    ''' <param name="infoDash"></param>
    ''' <returns></returns>
    Public Function ConsultarDashboardPorChave(ByVal infoDash As DashboardInfo) As Dashboard
        'Objeto de dashboard
        Dim dash As New Dashboard
        Try
            dash.LoadByPrimaryKey(infoDash.Num_dash)

        Catch ex As Exception
            Throw
        End Try
        Return dash
    End Function


    ''' <summary>
    ''' Consultar dashboard
    ''' </summary>
    ''' <param name="status"></param>
    ''' <returns></returns>
    Public Function ConsultarDashboards(ByVal status As EnumStatusAtivoInativo) As Dashboard
        'Objeto de dashboard
        Dim dash As New Dashboard
        'Criação dos joins
        Try
            dash.Joins.Add("DashboardModelo")
            'Condição do join
            dash.Joins("DashboardModelo").NumDashMod_dash.JoinColumn = "Num_dashmod"

            dash.Joins("DashboardModelo").AddResultColumn("IntExtCons_dashmod")
            dash.Joins("DashboardModelo").AddResultColumn("NumCons_dashmod")
            dash.Joins("DashboardModelo").AddResultColumn("Descricao_dashmod")
            dash.Joins("DashboardModelo").AddResultColumn("Xml_dashmod")

            If status <> EnumStatusAtivoInativo.Todos Then
                dash.Where.AtInat_dash.Value = status
            End If
            dash.Query.Load()

        Catch ex As Exception
            Throw
        End Try
        Return dash
    End Function


    ''' <summary>
    ''' Consultar dashboard senior
    ''' </summary>
    ''' <returns>Dashboard</returns>
    ''' <remarks>UC_043</remarks>
    Public Function ConsultarDashboards(numDash As Integer) As Dashboard
        Dim dash As New Dashboard
        'Criação dos joins
        Try
            dash.Joins.Add("DashboardModelo")
            'Condição do join
            dash.Joins("DashboardModelo").NumDashMod_dash.JoinColumn = "Num_dashmod"

            dash.Joins("DashboardModelo").AddResultColumn("IntExtCons_dashmod")
            dash.Joins("DashboardModelo").AddResultColumn("NumCons_dashmod")
            dash.Joins("DashboardModelo").AddResultColumn("Descricao_dashmod")
            dash.Joins("DashboardModelo").AddResultColumn("Xml_dashmod")
            dash.Where.Num_dash.Value = numDash
            dash.Query.Load()

        Catch ex As Exception
            Throw
        End Try
        Return dash
    End Function
    ''' <summary>
    ''' Validações do dashboard
    ''' </summary>
    ''' <param name="usuario">Usuario</param>
    ''' <returns>ResultadoExecucao</returns>
    ''' <remarks>UC_043</remarks>
    Private Function ValidaDashboard(ByVal usuario As String, ByVal acao As Enumeradores.AcaoRegistro) As ResultadoExecucao
        Dim compGerPermissoes As New GerPermissoes
        Dim validadePermissao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = True

            Select Case acao
                Case Enumeradores.AcaoRegistro.Inserir
                    validadePermissao = compGerPermissoes.UsuarioPossuiPermissao(usuario,
                                                                                "DASHBOARD",
                                                                                EnumPermissaoUAU.Inclusao)
                Case Enumeradores.AcaoRegistro.Alterar
                    validadePermissao = compGerPermissoes.UsuarioPossuiPermissao(usuario,
                                                                               "DASHBOARD",
                                                                               EnumPermissaoUAU.Alteracao)
                Case Enumeradores.AcaoRegistro.Excluir
                    validadePermissao = compGerPermissoes.UsuarioPossuiPermissao(usuario,
                                                                               "DASHBOARD",
                                                                               EnumPermissaoUAU.Exclusao)

            End Select

            If Not validadePermissao.TemPermissao Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem(validadePermissao.MensValidacao)
            End If


            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GravarDashboard(ByVal usuario As String, ByVal infoDash As DashboardInfo, ByVal vetParametro() As IParametroGeralInfo) As ResultadoExecucao


        'Criação de campos que serão utilizados nas cláusulas
        Dim resultado As ResultadoExecucao
        Dim dash As New Dashboard
        Dim transactMgr As TransactionMgr = transactMgr.ThreadTransactionMgr()
        Dim acao As Enumeradores.AcaoRegistro


        'Verificar se existe o modelo de dashboard cadastrado
        'Caso possua atualizar, caso não possua cadastrar
        Try

            If ConsultarDashboardPorChave(infoDash).RowCount = 0 Then
                acao = Enumeradores.AcaoRegistro.Inserir
            Else
                acao = Enumeradores.AcaoRegistro.Alterar
            End If

            resultado = ValidaDashboard(usuario, acao)

            If resultado.Sucesso Then
                transactMgr.BeginTransaction()
                Dim numdash As Integer
                Select Case acao
                    Case Enumeradores.AcaoRegistro.Inserir
                        numdash = InserirDashboard(infoDash)
                    Case Enumeradores.AcaoRegistro.Alterar
                        AlterarDashboard(infoDash)
                        numdash = infoDash.Num_dash
                End Select

                'Percorrer o vetor que foi passado e cadastrar ou alterar paramatro de dashboard
                If Not vetParametro Is Nothing Then
                    Dim dashboardParam As DashboardParametroInfo
                    For Each parametroGeralInfo As IParametroGeralInfo In vetParametro
                        'Criação do objeto de info
                        dashboardParam = New DashboardParametroInfo
                        dashboardParam.NumCons_dashp = parametroGeralInfo.NumCons_Ipgr
                        dashboardParam.NumDash_dashp = numdash
                        dashboardParam.Parametro_dashp = parametroGeralInfo.Parametro_Ipgr
                        dashboardParam.IntExtCons_dashp = parametroGeralInfo.IntExtCons_Ipgr
                        dashboardParam.ValorDef_dashp = parametroGeralInfo.Valor_Ipgr
                        parametroGeralInfo = Nothing
                        GravarDashboardParametro(dashboardParam)
                    Next
                End If

                transactMgr.CommitTransaction()
            End If


            Return resultado
        Catch ex As Exception
            transactMgr.RollbackTransaction()
            Throw

        End Try
    End Function


    ''' <summary>
    ''' Excluir um dashboard e seus parâmetros
    ''' </summary>
    ''' <param name="numDashboard">Número do dashboard</param>
    Public Function ExcluirDashboard(ByVal usuario As String, ByVal numDashboard As Integer) As ResultadoExecucao
        Dim dash As New Dashboard
        Dim dashParam As New DashboardParametro
        Dim resultado As New ResultadoExecucao
        Dim transactMgr As TransactionMgr = transactMgr.ThreadTransactionMgr()


        Try
            resultado = ValidaDashboard(usuario, Enumeradores.AcaoRegistro.Excluir)

            If resultado.Sucesso Then
                transactMgr.BeginTransaction()
                dashParam.Where.NumDash_dashp.Value = numDashboard
                dashParam.Query.DeleteFromQuery()
                dash.Delete(numDashboard)
                transactMgr.CommitTransaction()
                resultado.AddMensagem("Dashboad excluido com sucesso!")
            End If

            Return resultado
        Catch ex As Exception
            transactMgr.RollbackTransaction()
            resultado.AddMensagem("Dashboard não excluido!")
            Throw
        End Try

    End Function

#End Region

#Region "Execução"

    ''' <summary>
    ''' Carregar dados do dashboard
    ''' </summary>
    ''' <param name="numdash">Número do dashboard</param>
    ''' <param name="numdashMod">Número do modelo de dashboard</param>
    Public Function CarregarDashboard(ByVal numdash As Integer, ByVal numdashMod As Integer) As DataSet

        'Objetos de consulta
        Dim vetParametro() As IParametroGeralInfo

        Dim dashModInfo As New DashboardModeloInfo
        Dim dashParam As New DashboardParametro
        Dim modConsulta As ConsultaGeral
        Dim modDashboard As New DashboardModelo
        Dim GerDash As New GerDashBoard
        Dim GerConsGeral As New GerConsultaGeral

        'Dataset de resultados
        Dim ds As New DataSet
        Dim dsdash As DataSet

        Try

            'Carregar modelo de dashboard
            dashModInfo.Num_dashmod = numdashMod
            modDashboard = GerDash.ConsultarDashboardModeloPorChave(dashModInfo)

            'Carregar parâmetro do dashboard
            dashParam = ConsultarParametrosDashboard(numdash)

            'Carregar parâmetros da consulta
            vetParametro = PreencherParametrosDashboard(dashParam)

            'Consultar consultaG
            modConsulta = GerConsGeral.ConsultarConsultaGeralPorChave(
                        CType([Enum].Parse(GetType(EnumOrigemVisualizadoreResultado),
                                           modDashboard.IntExtCons_dashmod), EnumOrigemVisualizadoreResultado),
                                           modDashboard.NumCons_dashmod)


            dsdash = GerConsGeral.ExecutarConsultaDataSet(modConsulta.ClausulaSql_cgr, vetParametro)

            Return dsdash
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Converter um dashparametro em vetor de IParametroGeralInfo
    ''' </summary>
    ''' <param name="dashParam">Parâmetro de dashboard</param>
    ''' <returns>IParametroGeralInfo</returns>
    Private Function PreencherParametrosDashboard(ByVal dashParam As DashboardParametro) As IParametroGeralInfo()

        Try
            Dim paramInfo As New InfoUAUParametroInfo
            Dim dsParam As DataSet
            Dim regParam As Integer
            'Criação do vetor de retorno
            Dim vetReturn() As IParametroGeralInfo

            'Iniciar o dataset que possui os dados de parametro
            dsParam = dashParam.GetDataSet

            'Redimensionar o vetor
            ReDim vetReturn(dashParam.RowCount - 1)

            'Percorrer o dataset e o vetor de retorno
            For regParam = 0 To dashParam.RowCount - 1
                'Inicializando a informação de parametro
                paramInfo = New InfoUAUParametroInfo

                'Passando a informação par a o vetor
                paramInfo.NumCons_Ipgr = 0
                paramInfo.IntExtCons_Ipgr = EnumOrigemVisualizadoreResultado.UAU
                paramInfo.Parametro_Ipgr = CStr(dsParam.Tables(0).Rows(regParam).Item("Parametro_pgr"))
                paramInfo.Descr_Ipgr = CStr(dsParam.Tables(0).Rows(regParam).Item("Descr_pgr"))
                paramInfo.Tipo_Ipgr = CByte(dsParam.Tables(0).Rows(regParam).Item("Tipo_pgr"))
                paramInfo.ConsParam_Ipgr = CByte(dsParam.Tables(0).Rows(regParam).Item("ConsParam_pgr"))
                paramInfo.MultiSelecao_Ipgr = CBool(dsParam.Tables(0).Rows(regParam).Item("MultiSelecao_pgr"))
                paramInfo.Valor_Ipgr = CStr(dsParam.Tables(0).Rows(regParam).Item("ValorDef_dashp"))

                'Passagem para o vetor
                vetReturn(regParam) = paramInfo
            Next

            'Retornar o vetor
            Return vetReturn
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Executa uma query de dashboard, usado para visualizar dashboard
    ''' </summary>
    ''' <param name="query">consulta do dashboard</param>
    ''' <returns>DataSet</returns>
    ''' <remarks></remarks>
    Public Function ExecutarQueryDashboard(ByVal query As String) As DataSet
        Dim dashModelo As New DashboardModelo
        Dim rst As New UAUADODB.Recordset
        Dim sql As New SqlClientEntity
        Dim ds As DataSet

        Try
            rst = sql.LoadSqlRecordset(query)
            ds = New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, rst, "dashboard")
            Return ds
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Dispose"

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não alterar este código. Coloque o código de limpeza no método Dispose(disposing As Boolean). 
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
