' Manages job positions (cargos): it reads them by code, by active status or for a CBO label,
' validates and saves them, deletes them, and checks whether a position is still used by approval
' settings. GravarCargo calls ValidarDadosCargo first and then ConsultarCargoPorCodigo, and the
' row count it gets back decides between Insert and Alter. VerificarExistenciaDeAprovacoesPorCargo
' runs nine private lookups, one per approval table, and gathers their texts through
' MontarMensagem into one ByRef string. The capacitação methods follow the same
' lookup-then-Insert-or-Alter path, with a permission check before the write. Every Catch rethrows
' with a bare Throw, so callers receive the original exception and stack.
Imports Talledex.UAU.Repositorio

<ComClass()> _
Partial Public Class GerCargos
#Region "Métodos Públicos"

    ''' <summary>
    ''' Filters on Cod_cad and loads only the Descr_cad column. It returns the first matching row's
    ''' description, or an empty string when no row matches.
    ''' </summary>
    Public Function ConsultarDescricaoCargo(ByVal CodCargo As String) As String
        Dim cargo As New Cargos
        Try
            cargo.Where.Cod_cad.Value = CodCargo
            cargo.Query.AddResultColumn("Descr_cad")
            cargo.Query.Load()
            ' When nothing matched, the view is already at EOF. Checking it first avoids reading
            ' Descr_cad from an empty result.
            If Not cargo.DefaultView.EOF Then
                Return cargo.Descr_cad
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every column of the rows whose Cod_cad equals codigo and returns the whole collection.
    ''' Callers read RowCount to learn whether the position exists, and GravarCargo depends on this
    ''' to pick Insert or Alter.
    ''' </summary>
    Public Function ConsultarCargoPorCodigo(ByVal codigo As String) As Cargos
        Dim cargo As New Cargos
        Try
            cargo.Where.Cod_cad.Value = codigo
            cargo.Query.Load()
            Return cargo
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCargos(ByVal status As Byte) As Cargos
        Dim cargos As New Cargos
        Try
            ' The status filter is applied only for 0 or 1. Any other byte, for example 2, adds no
            ' Where clause, so every position is loaded whatever its AtInat_Cad value.
            If status = 0 Or status = 1 Then
                cargos.Where.AtInat_Cad.Value = status
            End If
            cargos.Query.Load()
            Return cargos
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultaCboCargo(cbo As String) As String
        Dim cargoCBO As New CargoCBO

        Try
            ' A null or empty code returns String.Empty without touching the database.
            If String.IsNullOrEmpty(cbo) Then Return String.Empty

            cargoCBO.LoadByPrimaryKey(cbo)
            If cargoCBO.RowCount > 0 Then
                ' When the key is found, the result is the CBO code, a spaced hyphen and the CBO
                ' description. A missing key falls to the Else and gives String.Empty.
                Return String.Format("{0} - {1}", cargoCBO.GetInfoData.Codigo_Cbo, cargoCBO.GetInfoData.Descricao_Cbo)

            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Métodos Privados"

#Region "Métodos Verificar Existencia Aprovação Por Cargo"

    ''' <summary>
    ''' Each of the nine private checks follows one pattern. Sucesso starts False, the table is
    ''' queried by cargo code, and when any row exists a text naming the approval kind is added and
    ''' Sucesso is set True. Here Sucesso therefore means the cargo is referenced, not that an
    ''' operation succeeded.
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoContratoPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoContrato As New AprovacaoContrato
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            aprovacaoContrato.Where.CodCargo_ApCont.Value = CodCargo
            aprovacaoContrato.Query.Load()

            If aprovacaoContrato.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de contrato de serviço/material")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same check against the history table of contract approvals, so references kept only in
    ''' history still count.
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoContratoHistPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoContratoHist As New AprovacaoContratoHist
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            aprovacaoContratoHist.Where.CodCargo_ApContHist.Value = CodCargo
            aprovacaoContratoHist.Query.Load()

            If aprovacaoContratoHist.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de contrato de serviço/material e possuem registros no histórico")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for measurement approval rows that use this cargo code.
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoMedicaoPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoMedicao As New AprovacaoMedicao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            aprovacaoMedicao.Where.CodCargo_apmed.Value = CodCargo
            aprovacaoMedicao.Query.Load()

            If aprovacaoMedicao.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de medições de contrato de serviço/material")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for planning-change approval rows that use this cargo code.
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoPlanejamentoPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoPlanejamento As New AprovacaoPlanejamento
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            aprovacaoPlanejamento.Where.CodCargo_ApPlan.Value = CodCargo
            aprovacaoPlanejamento.Query.Load()

            If aprovacaoPlanejamento.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de solicitações de alteração do planejamento")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for service-order approval rows that use this cargo code.
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoPedidoServicoPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoPedidoServico As New AprovacaoPedServ
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            aprovacaoPedidoServico.Where.CodCargo_ApPedS.Value = CodCargo
            aprovacaoPedidoServico.Query.Load()

            If aprovacaoPedidoServico.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de pedidos de serviço")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function VerificarExistenciaDeAprovacaoPedidoMaterialPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoPedidoMaterial As New AprovacaoPedMat
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            ' Tipo_ped is added as a result column and taken from Pedidos through a left join on
            ' company, obra and order number. The left join keeps approval rows that have no
            ' matching order; for them Tipo_ped comes back as DBNull.
            aprovacaoPedidoMaterial.Query.AddResultColumn("Tipo_ped")
            aprovacaoPedidoMaterial.Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.LeftJoin)
            aprovacaoPedidoMaterial.Joins("Pedidos").Empresa_ApPedM.JoinColumn = "Empresa_ped"
            aprovacaoPedidoMaterial.Joins("Pedidos").Obra_ApPedM.JoinColumn = "Obra_ped"
            aprovacaoPedidoMaterial.Joins("Pedidos").NumPedido_ApPedM.JoinColumn = "Cod_ped"

            aprovacaoPedidoMaterial.Where.CodCargo_ApPedM.Value = CodCargo
            aprovacaoPedidoMaterial.Query.Load()

            If aprovacaoPedidoMaterial.RowCount > 0 Then

                ' Only the current row after Load is examined. If its Tipo_ped is 8, the text
                ' names purchase requisition items. A DBNull or any other value gives the material
                ' order text. The DBNull test comes first, so the comparison never runs on a null.
                If Not IsDBNull(aprovacaoPedidoMaterial.GetColumn("Tipo_ped")) AndAlso aprovacaoPedidoMaterial.GetColumn("Tipo_ped") = 8 Then
                    resultado.AddMensagem("Aprovação de item da requisição de compra")
                Else
                    resultado.AddMensagem("Aprovação de pedidos de material")
                End If

                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for purchase simulation approval rows that use this cargo code.
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoSimulacaoCompraPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoSimulacao As New AprovacaoSimulacao
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            aprovacaoSimulacao.Where.CodCargo_apsim.Value = CodCargo
            aprovacaoSimulacao.Query.Load()

            If aprovacaoSimulacao.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de simulações de compra")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for quotation confirmation approval rows that use this cargo code.
    ''' </summary>
    Private Function VerificarExistenciaDeAprovacaoConfirmacaoCotacaoPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim aprovacaoSimulacaoConf As New AprovacaoSimulacaoConf
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            aprovacaoSimulacaoConf.Where.CodCargo_ApSC.Value = CodCargo
            aprovacaoSimulacaoConf.Query.Load()

            If aprovacaoSimulacaoConf.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de confirmações de cotações")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This table holds the cargo code in CodCadCargos_fApDep rather than a CodCargo column. A
    ''' match is reported as department and position approval.
    ''' </summary>
    Private Function VerificarExistenciaDeFaixaAprovacaoPorCargo(ByVal CodCargo As String) As ResultadoExecucao
        Dim faixaAprovDepartamento As New FaixaAprovDepartamento
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False

            faixaAprovDepartamento.Where.CodCadCargos_fApDep.Value = CodCargo
            faixaAprovDepartamento.Query.Load()

            If faixaAprovDepartamento.RowCount > 0 Then
                resultado.AddMensagem("Aprovação de departamentos e cargos")
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region
#Region "Métodos Públicos"
    ''' <summary>
    ''' The nine checks run in a fixed order, and texts are appended in that same order. Each call
    ''' therefore issues nine separate queries. The method does not stop at the first hit, so the
    ''' message lists every kind of approval that references the cargo.
    ''' </summary>
    Public Function VerificarExistenciaDeAprovacoesPorCargo(ByVal CodCargo As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim mensagem As String = ""

        Try

            MontarMensagem(VerificarExistenciaDeAprovacaoContratoPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoContratoHistPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoMedicaoPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoPlanejamentoPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoPedidoServicoPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoPedidoMaterialPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoSimulacaoCompraPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeAprovacaoConfirmacaoCotacaoPorCargo(CodCargo), mensagem)
            MontarMensagem(VerificarExistenciaDeFaixaAprovacaoPorCargo(CodCargo), mensagem)

            ' Sucesso is True only when at least one check contributed text. A caller can read it
            ' as "the cargo is in use" and show Mensagem as the list of places.
            resultado.Sucesso = mensagem <> ""
            resultado.Mensagem = mensagem

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The parameter is ByRef, so each append reaches the caller's string. A check whose Sucesso is
    ''' False adds nothing. No separator is inserted here, so any spacing between texts comes from
    ''' how ResultadoExecucao builds Mensagem.
    ''' </summary>
    Private Sub MontarMensagem(ByVal resultado As ResultadoExecucao, ByRef mensagem As String)
        Try
            If resultado.Sucesso Then
                mensagem += resultado.Mensagem
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#Region "Gravação de Cargo"
    ''' <summary>
    ''' Grava os dados de cargos
    ''' </summary>
    ''' <param name="infoCargo">Código do cargo</param>
    ''' <param name="usuario">Nome do usuário</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Para uso da macro personalizada é obrigadtório acessar de "Tabelas/Cargos"
    ''' Dim infoCargo As New CargosInfo
    ''' Dim resultadoExecucao as ResultadoExecucao
    ''' 
    ''' resultadoExecucao = GerCargos.GravarCargo(infoCargo)
    ''' </remarks>
    Public Function GravarCargo(ByVal infoCargo As CargosInfo, Optional ByVal usuario As String = "") As ResultadoExecucao
        Dim cargo As New Cargos
        Dim resultado As ResultadoExecucao

        Try
            ' Validation runs before any lookup or write. When it fails, the validation result
            ' with its messages is returned and nothing is saved.
            resultado = ValidarDadosCargo(infoCargo)
            If resultado.Sucesso Then

                ' Zero rows means a new position. Otherwise the existing row is altered, keyed by
                ' the same Cod_cad.
                cargo = ConsultarCargoPorCodigo(infoCargo.Cod_cad)

                If cargo.RowCount = 0 Then
                    ' An empty usuario leaves UsrCad_cad as the caller set it. The creation date
                    ' is always overwritten with the local time from Now.
                    If usuario <> "" Then
                        infoCargo.UsrCad_cad = usuario
                    End If
                    infoCargo.DataCad_cad = Now
                    cargo.Insert(infoCargo)
                Else
                    ' On update only the alteration fields are stamped, so the original creation
                    ' user and date in infoCargo are passed to Alter as received.
                    If usuario <> "" Then
                        infoCargo.UsrAlt_cad = usuario
                    End If
                    infoCargo.DataAlt_cad = Now
                    cargo.Alter(infoCargo)
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Exclusão de Cargo"
    ''' <summary>
    ''' Deletes by the code passed in infoCargo; usuario is not read. No approval-reference check
    ''' happens here, so a caller that must block deleting a position still in use should call
    ''' VerificarExistenciaDeAprovacoesPorCargo first. The returned result is a fresh
    ''' ResultadoExecucao with nothing set.
    ''' </summary>
    Public Function ExcluirCargo(ByVal infoCargo As String, ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim cargo As New Cargos

        Try
            cargo.Delete(infoCargo)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    Private Function ValidarDadosCargo(ByVal infoCargo As CargosInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim cargo As CargosInfo

        Try
            resultado.Sucesso = True

            cargo = infoCargo
            ' Special characters in description and attributes are replaced before the
            ' required-field checks below, so those checks see the replaced text.
            cargo.Descr_cad = MetodosGerais.TrocarCaracteresEspeciais(cargo.Descr_cad)
            cargo.Atributos_cad = MetodosGerais.TrocarCaracteresEspeciais(cargo.Atributos_cad)

            ' The code validation result becomes the base result, which keeps its Sucesso and
            ' messages. Each missing required field then adds its own message and forces Sucesso
            ' to False, so all errors are collected together instead of stopping at the first.
            resultado = MetodosGerais.ValidarCodigo(cargo.Cod_cad, True, "", True)

            'Cod_cad
            If String.IsNullOrEmpty(cargo.Cod_cad) Then
                resultado.AddMensagem("- O preenchimento do código do cargo é obrigatório.")
                resultado.Sucesso = False
            End If
            'Descr_cad
            If String.IsNullOrEmpty(cargo.Descr_cad) Then
                resultado.AddMensagem("- O preenchimento da descrição de cargo é obrigatório.")
                resultado.Sucesso = False
            End If

            'CODCBO_CAD
            If String.IsNullOrEmpty(cargo.CodCbo_Cad) Then
                resultado.AddMensagem("- O preenchimento do código referente ao CBO do cargo é obrigatório.")
                resultado.Sucesso = False
            End If

            'Atributos_cad
            If String.IsNullOrEmpty(cargo.Atributos_cad) Then
                ' An empty attributes value is stored as NULL rather than as an empty string.
                cargo.SetColumnNull(cargo.ColumnNames.Atributos_cad)
            End If

            'Anexos_cad
            If cargo.IsColumnNull("Anexos_cad") Then
                cargo.SetColumnNull(cargo.ColumnNames.Anexos_cad)
            End If

            cargo = Nothing

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Capacitação Envolvida do Cargo"


    ''' <summary>
    ''' Método que retorna os dados da Capacitação Envolvida de acordo com o Código do Cargo passado por parametro
    ''' </summary>
    ''' <param name="codigoCargo">Código do Cargo utilizado como filtro na consulta</param>
    ''' <returns>Retorna um objeto do tipo CapacitacaoEnvolvida onde são disponibilizados os dados retornados</returns>
    Public Function ConsultarCapacitacaoEnvolvida(ByVal codigoCargo As String) As CapacitacaoEnvolvida
        ' Returns all capacitação rows for the cargo code. An unknown code gives a collection with
        ' zero rows, not an error.
        Dim capacitacao As New CapacitacaoEnvolvida
        Try
            capacitacao.Where.CodCargo_CapaciEnv.Value = codigoCargo
            capacitacao.Query.Load()

            Return capacitacao

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Método que retorna os dados da Capacitação Envolvida de acordo com a chave primária passada por parametro
    ''' </summary>
    ''' <param name="infoCapacitacao">Objeto do tipo "CapacitacaoEnvolvidaInfo" com os dados da Capacitação, este é utiliziado como filtro da consulta pela chave primária</param>
    ''' <returns>Retorna um objeto do tipo CapacitacaoEnvolvida onde são disponibilizados os dados retornados</returns>
    Public Function ConsultarCapacitacaoEnvolvidaPorChave(ByVal infoCapacitacao As CapacitacaoEnvolvidaInfo) As CapacitacaoEnvolvida
        Dim capacitacao As New CapacitacaoEnvolvida
        Try
            ' The primary key is composite: cargo code plus NumTipCapaci_CapaciEnv. Both must be
            ' filled in infoCapacitacao to find the row.
            capacitacao.LoadByPrimaryKey(infoCapacitacao.CodCargo_CapaciEnv, infoCapacitacao.NumTipCapaci_CapaciEnv)

            Return capacitacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que Grava os dados da Capacitação Envolvida no cargo 
    ''' </summary>
    ''' <param name="infoCapacitacao">Objeto do tipo "CapacitacaoEnvolvidaInfo" com os dados da Capacitação </param>
    ''' <param name="usuario">Usuário logado a ser utilizado na validação de permissão</param>
    ''' <returns>Retorna um objeto do tipo "ResultadoExecucao" dizendo se o registro foi gravado com sucesso</returns>
    ''' <remarks>
    ''' Sobrecarga Método 
    ''' 1 - GravarCapacitacaoEnvolvida(ByVal infoCapacitacao As CapacitacaoEnvolvidaInfo, ByVal usuario As String) As ResultadoExecucao
    ''' </remarks>
    Public Function GravarCapacitacaoEnvolvida(ByVal infoCapacitacao As CapacitacaoEnvolvidaInfo, ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim geraPermissao As New GerPermissoes
        Dim permissao As New Seguranca.ValidadePermissao
        Dim capacitacao As New CapacitacaoEnvolvida
        Try

            ' The lookup by key is done once, and its RowCount drives two choices. It decides
            ' which permission on FLDADOSFUNCIONARIO is demanded (Alteracao for an existing row,
            ' Inclusao for a new one) and then whether to Alter or Insert.
            capacitacao = ConsultarCapacitacaoEnvolvidaPorChave(infoCapacitacao)

            If capacitacao.RowCount > 0 Then
                permissao = geraPermissao.UsuarioPossuiPermissao(usuario, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Alteracao)
            Else
                permissao = geraPermissao.UsuarioPossuiPermissao(usuario, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Inclusao)
            End If

            resultado.Sucesso = True
            ' Without the permission, the result returns Sucesso False with the permission's
            ' validation message, and no write is attempted.
            If Not permissao.TemPermissao Then
                resultado.AddMensagem(permissao.MensValidacao)
                resultado.Sucesso = False
                Return resultado
            End If

            ' This reuses the RowCount from the earlier lookup. A row inserted or removed between
            ' the check and this point is not detected.
            If capacitacao.RowCount > 0 Then
                capacitacao.Alter(infoCapacitacao)
            Else
                capacitacao.Insert(infoCapacitacao)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#End Region
End Class
