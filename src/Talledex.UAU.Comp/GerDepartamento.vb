' Reads department records through the repository query objects and checks whether a department is
' still referenced by any approval configuration. Each query method builds one repository object,
' sets columns, joins or filters on it, calls Query.Load, and returns either the loaded object or
' one value from it. The validation side runs nine private lookups, each against a different
' approval table filtered by the department code. VerificarExistenciaDeAprovacoesPorDepartamento
' then joins their messages through MontarMensagem into a single ResultadoExecucao. In these
' results Sucesso set to True means at least one reference was found, not that an operation
' succeeded.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerDepartamento
#Region "Consultas"
    ''' <summary>
    ''' Loads every department row with no filter and no column list, so the returned collection
    ''' carries all columns of every department.
    ''' </summary>
    Public Function ConsultarTodosDepartamentos() As Departamentos
        Dim Departamento As New Departamentos
        Try
            Departamento.Query.Load()
            Return Departamento
        Catch ex As Exception
            Throw ex
        Finally
            ' Return has already taken the reference, so clearing the local variable here does not
            ' change what the caller receives.
            If (Departamento IsNot Nothing) Then
                Departamento = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consultar departamentos de um usuário do sistema
    ''' </summary>
    ''' <param name="loginUsuario">Login do usuário</param>
    ''' <returns>Departamentos que o usuário tem permissão</returns>
    Public Function ConsultaDepartamentosPorUsuario(ByVal loginUsuario As String) As UsrLot
        Dim oUsrLot As New UsrLot
        Try
            ' Only department columns are requested. Together with the inner join below, this
            ' makes the UsrLot object come back holding department data rather than its own
            ' columns.
            oUsrLot.Query.AddResultColumn("Cod_cad")
            oUsrLot.Query.AddResultColumn("Descr_cad")
            oUsrLot.Query.AddResultColumn("UsrAlt_Cad")
            oUsrLot.Query.AddResultColumn("DataAlt_Cad")
            oUsrLot.Query.AddResultColumn("Anexos_cad")
            oUsrLot.Query.AddResultColumn("AtInat_Cad")
            ' The inner join pairs each Depto_ul of the user's rows with Departamentos.Cod_cad.
            ' User rows pointing at a missing department are dropped, and a login with no rows
            ' yields an empty collection rather than an error.
            oUsrLot.Joins.Add("Departamentos", DAL.JoinParameter.enumJoinType.Inner)
            oUsrLot.Joins("Departamentos").Depto_ul.JoinColumn = "Cod_cad"
            ' The login is used exactly as passed; no trimming or case change is applied before
            ' filtering.
            oUsrLot.Where.User_ul.Value = loginUsuario

            oUsrLot.Query.Load()
            Return oUsrLot
        Catch ex As Exception
            Throw ex
        Finally
            If (oUsrLot IsNot Nothing) Then
                oUsrLot = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consulta a descrição de um departamento
    ''' </summary>
    ''' <returns>String</returns>
    Public Function ConsultarDescricaoDepartamento(ByVal CodDepartamento As String) As String

        Dim Departamentos As New Departamentos
        Try
            ' The filter is on the exact code and only Descr_cad is requested, so no other column
            ' of the loaded row should be read from this object.
            Departamentos.Where.Cod_cad.Value = CodDepartamento
            Departamentos.Query.AddResultColumn("Descr_cad")
            Departamentos.Query.Load()
            ' EOF being False means the load returned at least one row, and the description of the
            ' current row is returned. An unknown code yields an empty string instead of an
            ' exception.
            If (Departamentos.DefaultView.EOF = False) Then
                Return Departamentos.Descr_cad
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Validações"

    ''' <summary>
    ''' Verificar se existe aprovação de contrato de serviço/material por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoContratoPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        ' Each of the nine checks below follows one pattern: filter a single approval table by its
        ' department column, load it, and if any row exists add a fixed label and set Sucesso to
        ' True. With no rows, Sucesso stays False and no label is added.
        Dim oAprovContrato As New AprovacaoContrato
        Dim oResultado As New ResultadoExecucao
        Try
            ' Sucesso starts False so that a department absent from this table is left out of the
            ' combined message.
            oResultado.Sucesso = False
            oAprovContrato.Where.CodDep_ApCont.Value = CodDepartamento
            oAprovContrato.Query.Load()

            ' RowCount counts the loaded rows, so a single matching row is enough to flag the
            ' department.
            If (oAprovContrato.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de contrato de serviço/material")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovação de contrato( e possuí histórico) por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoContratoHistPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oAprovContratoHist As New AprovacaoContratoHist
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            ' The history table is checked on its own column, CodDep_ApContHist, so a department
            ' can be flagged here even when the current contract table has no rows for it.
            oAprovContratoHist.Where.CodDep_ApContHist.Value = CodDepartamento
            oAprovContratoHist.Query.Load()

            If (oAprovContratoHist.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de contrato de serviço/material e possuem registros no histórico")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovação de medição por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoMedicaoPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oAprovMedicao As New AprovacaoMedicao
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            oAprovMedicao.Where.CodDep_apmed.Value = CodDepartamento
            oAprovMedicao.Query.Load()

            If (oAprovMedicao.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de medições")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovação de planejamento por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoPlanejamentoPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oAprovPlan As New AprovacaoPlanejamento
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            oAprovPlan.Where.CodDep_ApPlan.Value = CodDepartamento
            oAprovPlan.Query.Load()

            If (oAprovPlan.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de solicitações de alteração do planejamento")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovação de pedido de serviço por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoPedidoServicoPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oAprovPedServ As New AprovacaoPedServ
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            oAprovPedServ.Where.CodDep_ApPedS.Value = CodDepartamento
            oAprovPedServ.Query.Load()

            If (oAprovPedServ.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de pedidos de serviço")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovação de pedido de material por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoPedidoMaterialPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oAprovPedMat As New AprovacaoPedMat
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            oAprovPedMat.Where.CodDep_ApPedM.Value = CodDepartamento
            oAprovPedMat.Query.Load()

            If (oAprovPedMat.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de pedidos de material")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovação de simulação de compras por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoSimulacaoCompraPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oAprovSim As New AprovacaoSimulacao
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            oAprovSim.Where.CodDep_apsim.Value = CodDepartamento
            oAprovSim.Query.Load()

            If (oAprovSim.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de simulações de compra")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovação de confirmação de cotação por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoConfirmacaoCotacaoPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oAprovSimCon As New AprovacaoSimulacaoConf
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            oAprovSimCon.Where.CodDep_ApSC.Value = CodDepartamento
            oAprovSimCon.Query.Load()

            If (oAprovSimCon.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de confirmações de cotações")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe faixa de aprovação por departamento
    ''' </summary>
    Private Function VerificarExistenciaDeFaixaAprovacaoPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oFaixaAprovDepartamento As New FaixaAprovDepartamento
        Dim oResultado As New ResultadoExecucao
        Try
            oResultado.Sucesso = False
            ' The range table keys the department through CodCadDepartamentos_fApDep rather than
            ' the CodDep_ prefix used by the other approval tables.
            oFaixaAprovDepartamento.Where.CodCadDepartamentos_fApDep.Value = CodDepartamento
            oFaixaAprovDepartamento.Query.Load()

            If (oFaixaAprovDepartamento.RowCount > 0) Then
                oResultado.AddMensagem("Aprovação de faixa de aprovação por departamentos e cargos")
                oResultado.Sucesso = True
            End If
            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe aprovações com um determinado departamento
    ''' </summary>
    Public Function VerificarExistenciaDeAprovacoesPorDepartamento(ByVal CodDepartamento As String) As ResultadoExecucao
        Dim oResultado As New ResultadoExecucao
        ' mensagem starts empty and grows only when a check reports Sucesso, so whether it is
        ' non-empty afterwards is the only signal used for the combined result.
        Dim mensagem As String = ""
        Try
            ' The nine checks run in this fixed order, each as a separate load, and none stops the
            ' others. The order sets the order of the labels in the final text; for example, if
            ' only the medição and pedido de material tables have rows, mensagem holds the medição
            ' label followed by the pedido de material label.
            MontarMensagem(VerificarExistenciaDeAprovacaoContratoPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoContratoHistPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoMedicaoPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoPlanejamentoPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoPedidoServicoPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoPedidoMaterialPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoSimulacaoCompraPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoConfirmacaoCotacaoPorDepartamento(CodDepartamento), mensagem)
            MontarMensagem(VerificarExistenciaDeFaixaAprovacaoPorDepartamento(CodDepartamento), mensagem)

            ' Sucesso True here means the department is still referenced by at least one approval
            ' table.
            oResultado.Sucesso = mensagem <> ""
            oResultado.Mensagem = mensagem

            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta mensagens 
    ''' </summary>
    Private Sub MontarMensagem(ByVal resultado As ResultadoExecucao, ByRef mensagem As String)
        Try
            ' Only flagged results contribute, so a result with Sucesso False adds nothing even if
            ' its Mensagem holds text. Text is appended as returned, with no separator, and
            ' because mensagem is ByRef the caller's string accumulates across calls. Every
            ' private check returns an instance or throws, so resultado is never Nothing here.
            If resultado.Sucesso Then
                mensagem &= resultado.Mensagem
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
End Class
