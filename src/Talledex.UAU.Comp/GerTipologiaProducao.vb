' Manages production typologies: saving and deleting typology records, linking personalized units
' and planning services to a typology, and running the checks that block those changes when
' contract structure, planning structure or acompanhamento entries exist. Writes go through
' repository entities such as TipologiaProducao, UnidadePer and ServicosTipologiaProducao, whose
' Query and Where members build and load the statements. Several reads build raw SQL instead, with
' single quotes in text values doubled and numbers concatenated directly. Most methods report back
' through a ResultadoExecucao (Sucesso plus Mensagem), but what Sucesso = True means differs from
' method to method. ConsultarServicosVinculados and ConsultarTipologiaProducaoPorChave are the
' shared lookups behind most write paths, and each method creates its own entities, so no state is
' kept between calls.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System
Imports UAUADODB
Imports System.Text
Imports System.Collections.Generic

''' <summary>
''' ComClass exposes the public members to COM callers, so renaming a public method or changing its
''' parameters changes the COM interface that those callers bind to.
''' </summary>
<ComClass()>
Public Class GerTipologiaProducao


#Region "Consultas"        'Inicio Region "Consultas"

    ''' <summary>
    ''' Returns the loaded entity itself rather than a copy of its rows, so callers read the records
    ''' through its current-row properties or DefaultView. Records come back ordered by typology
    ''' code.
    ''' </summary>
    Public Function ConsultarTodosTipologias(Optional status As String = "") As TipologiaProducao

        Dim TipologiaBll As New TipologiaProducao()

        Try

            With TipologiaBll

                ' An empty status leaves the status column unfiltered, so the default call returns
                ' active and inactive typologies together.
                If status <> "" Then .Where.AtInat_tipprod.Value = status

                .Query.AddOrderBy(TipologiaProducao.ColumnNames.Codigo_tipprod)

                .Query.Load()

            End With

            Return TipologiaBll

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region                 'Fim Region "Consultas"


#Region "Gravação"          'Inicio Region "Gravação"

    ''' <summary>
    ''' Saves as an upsert. Validation runs first, and if it fails the returned result carries the
    ''' messages and nothing is written. Otherwise the key lookup decides between insert and update.
    ''' The returned result is the validation result, so a successful save returns Sucesso = True
    ''' with no extra message.
    ''' </summary>
    Public Function GravarTipologiaProducao(ByVal TipologiaInfo As TipologiaProducaoInfo) As ResultadoExecucao

        Try

            Dim ResultData As ResultadoExecucao

            Dim TipologiaBll As New TipologiaProducao

            ResultData = ValidarDadosDaTipologiaProducao(TipologiaInfo)

            If ResultData.Sucesso Then

                ' A key lookup with zero rows means the code is new and gets inserted. Any
                ' existing row for the code is updated in place instead.
                If ConsultarTipologiaProducaoPorChave(TipologiaInfo.Codigo_tipprod).RowCount = 0 Then

                    InserirTipologiaProducao(TipologiaInfo)

                Else

                    AlterarTipologiaProducao(TipologiaInfo)

                End If

            End If

            Return ResultData

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses its own entity inside Using, so the entity is disposed even when Insert throws. The
    ''' exception is then rethrown unchanged to GravarTipologiaProducao.
    ''' </summary>
    Private Sub InserirTipologiaProducao(ByVal TipologiaInfo As TipologiaProducaoInfo)

        Try

            Using TipologiaBll As New TipologiaProducao

                TipologiaBll.Insert(TipologiaInfo)

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub AlterarTipologiaProducao(ByVal TipologiaInfo As TipologiaProducaoInfo)

        Try

            Using TipologiaBll As New TipologiaProducao

                TipologiaBll.Alter(TipologiaInfo)

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes a typology by code, but only after ValidarExclusaoDaTipologiaProducao finds no
    ''' linked services or personalized units. When the validation fails, the result carries the
    ''' refusal message and the record is left in place.
    ''' </summary>
    Public Function ExcluirTipologiaProducao(ByVal CodigoTipologia As String) As ResultadoExecucao

        Try

            Dim ResultData As New ResultadoExecucao()

            Dim TipologiaBll As New TipologiaProducao

            Dim TipologiaInfo As New TipologiaProducaoInfo

            ' The stored record, and not caller input, is what gets validated, so the description
            ' in any refusal message comes from the database.
            TipologiaInfo = ConsultarTipologiaProducaoPorChave(CodigoTipologia).GetInfoData

            ResultData = ValidarExclusaoDaTipologiaProducao(TipologiaInfo)

            If ResultData.Sucesso Then
                ' A separate disposable entity performs the delete, keyed by the code read back
                ' from the stored record.
                Using TipologiaExclusaoBll As New TipologiaProducao
                    TipologiaExclusaoBll.Delete(TipologiaInfo.Codigo_tipprod)
                End Using
            End If

            Return ResultData

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Clears the typology of one personalized unit, unless the acompanhamento checks block it. On
    ''' success the unit's CodTipProd_unid column becomes NULL and Sucesso is True. When blocked,
    ''' Sucesso is False and the message names the unit by number and identifier.
    ''' </summary>
    Public Function DesvincularUnidadePersonDeTipologia(empresa As Short, produto As Integer, numPer As Integer) As ResultadoExecucao
        Dim resultData As New ResultadoExecucao
        Try
            Dim unidInfo As New UnidadePerInfo
            Dim unidBll As New UnidadePer

            Dim resVerifAcomp As New ResultadoExecucao
            Dim acompBll As New GerAcompExecContrato
            Dim resVincAcomp As New ResultadoExecucao

            ' The primary key is given as empresa, numPer, produto, which is not the parameter
            ' order. Keep this order when editing the call.
            unidBll.LoadByPrimaryKey(empresa, numPer, produto)
            unidInfo = unidBll.GetInfoData

            resVincAcomp = acompBll.ConsultarUnidAcompExeContPl(empresa, produto, numPer)

            ' The unlink goes ahead when either check reports Sucesso = False. Only when both
            ' report success is the unlink refused. The two checks use VB's non-short-circuit Or,
            ' so both queries always run.
            If (Not acompBll.VerificarSePossuiAcompanhamento(empresa, produto, numPer, "", "", "", -1).Sucesso) Or
                (Not resVincAcomp.Sucesso) Then

                ' SetColumnNull stores a database NULL in the typology column, which is different
                ' from writing an empty string, and Alter then persists the change.
                unidInfo.SetColumnNull(unidInfo.ColumnNames.CodTipProd_unid)

                unidBll.Alter(unidInfo)

                resultData.Sucesso = True

            Else

                resultData.Sucesso = False
                resultData.Mensagem = "A unidade personalizada: " & numPer & " - " & unidInfo.Identificador_unid & ", possui acompanhamento(s) lançado(s) e não pode ser excluída."

            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return resultData
    End Function


    ''' <summary>
    ''' Assigns a typology code to one personalized unit and saves it, with no acompanhamento or
    ''' structure checks. CodTipProd must not be Nothing, because ToString is called on it. Any
    ''' failure propagates as an exception, so a returned result always has Sucesso = True.
    ''' </summary>
    Public Function VincularUnidadePersonTipologia(ByVal CodEmpresa As Int16, ByVal CodProduto As Integer, ByVal NumPerson As Integer, ByVal CodTipProd As String) As ResultadoExecucao
        Dim Resultados As New ResultadoExecucao
        Try

            Dim UnidBll As New UnidadePer()
            Dim UnidInfo As New UnidadePerInfo()

            UnidBll.LoadByPrimaryKey(CodEmpresa, NumPerson, CodProduto)
            UnidInfo = UnidBll.GetInfoData

            UnidInfo.SetValueColumn(UnidadePer.ColumnNames.CodTipProd_unid, CodTipProd.ToString)

            UnidBll.Alter(UnidInfo)

        Catch ex As Exception
            Resultados.Sucesso = False
            Throw ex
        End Try

        Resultados.Sucesso = True

        Return Resultados

    End Function


    ''' <summary>
    ''' Removes the typology links of one planning service (company, obra, item, product, service,
    ''' contract), whatever typology it is linked to. A link is deleted when VerificarAcServico
    ''' succeeds and ConsultarServAcompExeContPl does not. The returned object is the last
    ''' VerificarAcServico result, with the refusal message added when that check failed.
    ''' </summary>
    Public Function DesvincularServicoDeTipologiaPorServico(Empresa As Integer,
                                                            Obra As String,
                                                            Item As String,
                                                            Produto As Integer,
                                                            Servico As String,
                                                            Contrato As Integer
                                                            ) As ResultadoExecucao
        Dim ResultVerifAcServico As New ResultadoExecucao
        Dim ResultAcomp As New ResultadoExecucao
        Try

            Dim ServTipBLL As New Repositorio.ServicosTipologiaProducao
            Dim ServTipInfo As New Repositorio.ServicosTipologiaProducaoInfo
            Dim PlanejamentoBLL As New GerPlanejamento
            Dim ServTipBLL2 As New Repositorio.ServicosTipologiaProducao
            Dim AcompExecBLL As New GerAcompExecContrato
            Dim PlanTotalBll As New GerPlanTotal

            ' Passing an empty typology code makes ConsultarServicosVinculados skip the typology
            ' filter, so links to any typology are found.
            ServTipBLL = ConsultarServicosVinculados("", Empresa, Obra, Item, Produto, Servico, Contrato)

            If ServTipBLL.DefaultView.RecordCount > 0 Then
                Dim i As Integer
                For i = 0 To ServTipBLL.DefaultView.RecordCount - 1

                    ' Both checks receive only the method parameters and not values from the
                    ' current record, so each pass through the loop queries the same service.
                    ResultAcomp = AcompExecBLL.ConsultarServAcompExeContPl(Empresa, Item, Produto, Servico, Contrato)
                    ResultVerifAcServico = PlanTotalBll.VerificarAcServico(Empresa, Obra, Item, Produto, Servico, Contrato)

                    If ResultVerifAcServico.Sucesso Then
                        If Not ResultAcomp.Sucesso Then
                            Dim ServEndModBLL As New Repositorio.ServicosTipologiaProducao
                            ' The link is reloaded by its Num_stp so that its info object can be
                            ' taken, and the delete is then issued by that same Num_stp.
                            ServEndModBLL.LoadByPrimaryKey(ServTipBLL.Num_stp)
                            ServTipInfo = ServEndModBLL.GetInfoData
                            ServTipBLL.Delete(ServTipInfo.Num_stp)
                        End If
                    Else
                        ' Only the message is set here. Sucesso keeps the False that
                        ' VerificarAcServico returned, and the service description is looked up
                        ' from the planning to make the message readable.
                        ResultVerifAcServico.Mensagem = "O serviço: " & Servico & " - " & PlanTotalBll.BuscarDescrServicoObra(Empresa, Obra, Contrato, Produto, Item, Servico) & " possui acompanhamento(s) lançado(s) e não pôde ser excluído."
                    End If

                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return ResultVerifAcServico

    End Function

    ''' <summary>
    ''' Does the same as DesvincularServicoDeTipologiaPorServico, but narrowed to one typology, and
    ''' acts on a single link only. The delete rule is unchanged: VerificarAcServico must succeed
    ''' and ConsultarServAcompExeContPl must not. When nothing matches, a fresh ResultadoExecucao is
    ''' returned.
    ''' </summary>
    Public Function DesvincularServicoDeTipologiaPorTipologia(Empresa As Integer,
                                                            Obra As String,
                                                            Item As String,
                                                            Produto As Integer,
                                                            Servico As String,
                                                            Contrato As Integer,
                                                            Tipologia As String
                                                            ) As ResultadoExecucao
        Dim ResultVerifAcServico As New ResultadoExecucao
        Dim ResultAcomp As New ResultadoExecucao
        Try

            Dim ServTipBLL As New Repositorio.ServicosTipologiaProducao
            Dim ServTipInfo As New Repositorio.ServicosTipologiaProducaoInfo
            Dim PlanejamentoBLL As New GerPlanejamento
            Dim AcompExecBLL As New GerAcompExecContrato
            Dim PlanTotalBll As New GerPlanTotal

            ServTipBLL = ConsultarServicosVinculados(Tipologia, Empresa, Obra, Item, Produto, Servico, Contrato)
            ' The first matching row's Num_stp is used to load that link by primary key, and its
            ' info object supplies the Num_stp for the delete below.
            ServTipBLL.LoadByPrimaryKey(ServTipBLL.Num_stp)
            ServTipInfo = ServTipBLL.GetInfoData

            If ServTipBLL.DefaultView.RecordCount > 0 Then

                ResultAcomp = AcompExecBLL.ConsultarServAcompExeContPl(Empresa, Item, Produto, Servico, Contrato)
                ResultVerifAcServico = PlanTotalBll.VerificarAcServico(Empresa, Obra, Item, Produto, Servico, Contrato)

                If ResultVerifAcServico.Sucesso Then

                    If Not ResultAcomp.Sucesso Then

                        ServTipBLL.Delete(ServTipInfo.Num_stp)

                    End If

                Else
                    ResultVerifAcServico.Mensagem = "O serviço: " & Servico & ", possui acompanhamento(s) lançado(s) e não pôde ser excluído."
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
        Return ResultVerifAcServico
    End Function

    ''' <summary>
    ''' Creates a service-to-typology link after three checks run in order: contract structure,
    ''' planning structure, then acompanhamento. The first check that hits returns Sucesso = False
    ''' with its message, and the later queries are skipped. The insert happens only when all three
    ''' pass. The returned object is ResultExec, never the intermediate check results.
    ''' </summary>
    Public Function VincularServicoTipologia(
                                            Empresa As Integer,
                                            Obra As String,
                                            Item As String,
                                            Produto As Integer,
                                            Servico As String,
                                            Contrato As Integer,
                                            Tipologia As String) As ResultadoExecucao

        Dim ResultVerifAcServico As New ResultadoExecucao
        Dim ResultAcomp As New ResultadoExecucao
        Dim ResultExec As New ResultadoExecucao

        Try

            Dim PlanejamentoBLL As New GerPlanejamento
            Dim ServTipInfo As New Repositorio.ServicosTipologiaProducaoInfo
            Dim ServTipBLL As New Repositorio.ServicosTipologiaProducao
            Dim AcompExecBLL As New GerAcompExecContrato
            Dim PlantotalBll As New GerPlanTotal

            ResultVerifAcServico.LimparMensagem()

            ' All six keys must be set, meaning numbers above zero and non-empty text. In VB a
            ' Nothing string equals "", so Nothing counts as missing. Tipologia is not part of
            ' this check.
            If Empresa > 0 And
                Obra <> "" And
                Item <> "" And
                Produto > 0 And
                Servico <> "" And
                Contrato > 0 Then

                Dim ResultItemServ As New ResultadoExecucao
                ' Sucesso = True from this helper means the service has structure under an active
                ' contract, which blocks the link.
                ResultItemServ = VerificarSeTemEstruturaNoContrato(Empresa, Obra, Servico, Produto)

                If ResultItemServ.Sucesso Then
                    ResultExec.Mensagem = "O serviço selecionado possui estrutura no contrato e não poderá ser vinculada uma tipologia."
                    ResultExec.Sucesso = False

                Else
                    ' Here Sucesso = True likewise means structure exists in the planning and
                    ' blocks the link.
                    ResultVerifAcServico = PlantotalBll.VerificarSePlanejametoTemEstrutura(Empresa, Obra, Item, Contrato, Produto, Servico)

                    If ResultVerifAcServico.Sucesso Then
                        ResultExec.Mensagem = "O serviço selecionado possui estrutura no planejamento e não poderá ser vinculada uma tipologia."
                        ResultExec.Sucesso = False
                    Else

                        ResultVerifAcServico = PlantotalBll.VerificarAcServico(Empresa, Obra, Item, Produto, Servico, Contrato)

                        ResultAcomp = AcompExecBLL.ConsultarServAcompExeContPl(Empresa, Item, Produto, Servico, Contrato)

                        ' The senses are opposite here: the link is refused when
                        ' VerificarAcServico fails or when ConsultarServAcompExeContPl succeeds.
                        If (Not ResultVerifAcServico.Sucesso) Or ResultAcomp.Sucesso Then

                            ResultExec.Mensagem = "O serviço selecionado possui acompanhamento gerado"
                            ResultExec.Sucesso = False

                        Else


                            ' Num_stp is not assigned before the insert, so its value is left to
                            ' the repository or the database.
                            ServTipInfo.Empresa_stp = Empresa
                            ServTipInfo.Obra_stp = Obra
                            ServTipInfo.Item_stp = Item
                            ServTipInfo.Serv_stp = Servico
                            ServTipInfo.Prod_stp = Produto
                            ServTipInfo.Contrato_stp = Contrato
                            ServTipInfo.CodTipProd_stp = Tipologia

                            ServTipBLL.Insert(ServTipInfo)

                            ResultExec.LimparMensagem()

                            ResultExec.Sucesso = True

                        End If
                    End If
                End If
            Else

                ResultExec.Sucesso = False
                ResultExec.Mensagem = "Os parametros não foram fornecidos corretamente"

            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return ResultExec

    End Function


    ''' <summary>
    ''' Reports Sucesso = False when any linked service found for the given filters has a typology
    ''' that personalized units in the same company, obra and product already use. Optional
    ''' parameters left at "" or -1 do not filter, so a call with only Empresa and Obra checks every
    ''' linked service of the obra.
    ''' </summary>
    Public Function VerificarVinculoServTipologia(Empresa As Integer,
                                            Obra As String,
                                            Optional Item As String = "",
                                            Optional Produto As Integer = -1,
                                            Optional Servico As String = "",
                                            Optional Contrato As Integer = -1) As ResultadoExecucao

        Dim ResultadoExec As New ResultadoExecucao

        Try

            Dim servtipologiaBll As New Repositorio.ServicosTipologiaProducao
            Dim persBll As New GerPersonalizacoes
            Dim UnidadesPerVinc As New Repositorio.UnidadePer

            ResultadoExec.Sucesso = True
            ResultadoExec.LimparMensagem()

            servtipologiaBll = ConsultarServicosVinculados("", Empresa, Obra, Item, Produto, Servico, Contrato)

            If servtipologiaBll.DefaultView.RecordCount > 0 Then

                ' Do...Loop While checks the first row before calling MoveNext, and the loop ends
                ' when MoveNext returns False after the last row.
                Do

                    UnidadesPerVinc = persBll.ConsultarUnidadePerVinculada(servtipologiaBll.CodTipProd_stp, Empresa, Obra, Produto)

                    If UnidadesPerVinc.DefaultView.RecordCount > 0 Then
                        ResultadoExec.LimparMensagem()
                        ResultadoExec.Sucesso = False
                        ' Each hit replaces the previous message, so when several services have
                        ' linked units, only the last one encountered is reported. The service
                        ' code in the text is the Servico parameter, which may be empty when it
                        ' wasn't supplied, while the description comes from the current row's
                        ' Descr_plt.
                        ResultadoExec.Mensagem = "O serviço: " & Servico & " - " & servtipologiaBll.DefaultView.Fields("Descr_plt").Value & " possui unidade(s) personalizada(s) vinculada(s) à tipologia(s) e não pode ser alterado."
                    End If

                Loop While servtipologiaBll.MoveNext
            End If

        Catch ex As Exception
            Throw ex
        End Try

        Return ResultadoExec

    End Function


#End Region 'Fim Region "Gravação"


#Region "Validações"        'Inicio Region "Validações"

    ''' <summary>
    ''' Checks a typology before saving. Only the description is required, and Nothing or "" fails.
    ''' AddMensagem adds to the result's messages instead of assigning Mensagem, as the other checks
    ''' here do.
    ''' </summary>
    Private Function ValidarDadosDaTipologiaProducao(ByVal TipologiaInfo As TipologiaProducaoInfo) As ResultadoExecucao

        Try

            Dim ResultData As New ResultadoExecucao

            ResultData.Sucesso = True

            If String.IsNullOrEmpty(TipologiaInfo.Descricao_tipprod) Then

                ResultData.AddMensagem("Descrição da tipologia de produção deve ser informada!")
                ResultData.Sucesso = False

            End If

            Return ResultData

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Blocks a delete when the typology has linked planning services or linked personalized units.
    ''' Both lookups always run. If both fail, the personalized-unit message is assigned last and is
    ''' the one returned. On success the message is cleared so callers see an empty Mensagem.
    ''' </summary>
    Private Function ValidarExclusaoDaTipologiaProducao(ByVal TipologiaInfo As TipologiaProducaoInfo) As ResultadoExecucao

        Dim ResultData As New ResultadoExecucao

        Try

            Dim tipologiaBLL As New TipologiaProducao
            Dim ServTipologiaBLL As New ServicosTipologiaProducao
            Dim UnidadeBLL As New UnidadePer
            Dim perBll As New GerPersonalizacoes
            Dim ServTipologiaDefView As ServicosTipologiaProducao

            ' With only the code supplied, every other filter of ConsultarServicosVinculados stays
            ' at its default, so links in any company, obra or contract count, except rows whose
            ' Serv_stp is '-1'.
            ServTipologiaDefView = ConsultarServicosVinculados(TipologiaInfo.Codigo_tipprod)
            UnidadeBLL = perBll.ConsultarUnidadePerVinculada(TipologiaInfo.Codigo_tipprod)

            ResultData.Sucesso = True

            If ServTipologiaDefView.DefaultView.RecordCount > 0 Then
                ResultData.Sucesso = False
                ResultData.Mensagem = "A tipologia " & TipologiaInfo.Codigo_tipprod & " - " & TipologiaInfo.Descricao_tipprod & " não pode ser excluída, pois existem serviços vinculados a ela."
            End If

            If UnidadeBLL.DefaultView.RecordCount > 0 Then
                ResultData.Sucesso = False
                ResultData.Mensagem = "A tipologia " & TipologiaInfo.Codigo_tipprod & " - " & TipologiaInfo.Descricao_tipprod & " não pode ser excluída, pois existem personalizações vinculadas a ela."
            End If

            ' Clearing on success keeps callers from showing leftover text when nothing blocked
            ' the delete.
            If ResultData.Sucesso = True Then
                ResultData.LimparMensagem()
            End If

            Return ResultData

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region 'Fim Region "Validações"

#Region "Funções extras"


    ''' <summary>
    ''' Returns how many of the selected units still have no acompanhamento. That is the smaller of
    ''' the selected count and the count of units linked to the service, minus the acompanhamento
    ''' quantity, and never below zero. Example: 5 linked units, 8 selected, 3 measured gives min(5,
    ''' 8) - 3 = 2, while 7 measured gives -2, which is clamped to 0.
    ''' </summary>
    Public Function CalcularSaldoUnidadesAcomp(unidSelecionadas As Integer,
                                               empresa As Integer,
                                               obra As String,
                                               item As String,
                                               servico As String,
                                               produto As Integer,
                                               contratoPl As Integer,
                                               numperson As String) As Double

        Try

            Dim acompExecContratoBll As New GerAcompExecContrato
            Dim gerPerBll As New GerPersonalizacoes

            Dim rstUnidVinc As New Recordset

            rstUnidVinc = ConsultarUnidadesVinculadasPorServico(empresa, obra, produto, servico, numperson)

            Dim qtdeAcomp As Double = acompExecContratoBll.ObterQtdeAcompTotalDeUnidades(empresa, obra, item, servico, produto, contratoPl, numperson)
            Dim qtdeUnidSelecionadas As Double
            ' The selection is capped at the number of linked units, so asking for more units than
            ' exist cannot inflate the balance.
            If rstUnidVinc.RecordCount < unidSelecionadas Then
                qtdeUnidSelecionadas = rstUnidVinc.RecordCount
            Else
                qtdeUnidSelecionadas = unidSelecionadas
            End If
            Dim respSaldo As Double = qtdeUnidSelecionadas - qtdeAcomp

            If respSaldo < 0.0 Then
                respSaldo = 0.0
            End If

            Return respSaldo

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Lists the personalized units whose typology is linked to the given service in the same
    ''' company and obra, as a raw ADO recordset. The join does not compare product columns; product
    ''' narrows the unit side only. numperson, when given, is a comma-separated list of unit numbers
    ''' that restricts the result.
    ''' </summary>
    Public Function ConsultarUnidadesVinculadasPorServico(
                                                empresa As Integer,
                                                obra As String,
                                                produto As Integer,
                                                servico As String,
                                                Optional numperson As String = "") As Recordset

        Dim unidBll As New UnidadePer
        Dim sql = New StringBuilder

        Try
            ' Text values have single quotes doubled before being embedded, and empresa and
            ' produto are typed Integer, so they concatenate as plain digits.
            sql.Append(" SELECT UnidadePer.Empresa_unid, UnidadePer.Prod_unid, UnidadePer.Obra_unid, UnidadePer.NumPer_unid," &
                       "ServicosTipologiaProducao.Serv_stp " &
                       " FROM UnidadePer " &
                       " INNER JOIN ServicosTipologiaProducao " &
                       " ON UnidadePer.Empresa_unid = ServicosTipologiaProducao.Empresa_stp " &
                       " AND UnidadePer.Obra_unid = ServicosTipologiaProducao.Obra_stp " &
                       " AND UnidadePer.CodTipProd_unid = ServicosTipologiaProducao.CodTipProd_stp " &
                       " WHERE UnidadePer.Empresa_unid = " & empresa &
                       " AND UnidadePer.Obra_unid = '" & Replace(obra, "'", "''") & "'" &
                       " AND UnidadePer.Prod_unid = " & produto &
                       " AND ServicosTipologiaProducao.Serv_stp = '" & Replace(servico, "'", "''") & "'")


            If numperson <> "" Then
                ' MontarListaNumPer rebuilds the list from parsed integers before it goes into IN
                ' ( ), so any part that isn't an integer raises an exception before the query
                ' runs.
                sql.Append(" AND UnidadePer.NumPer_unid IN ( " & MontarListaNumPer(numperson) & ")")
            End If

            Return unidBll.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Normalizes a comma-separated list of unit numbers. Each part is trimmed, parsed with the
    ''' invariant culture, and written back, so " 12, 7" becomes "12,7". Empty parts, as in "1,,2"
    ''' or a trailing comma, and non-numeric parts make Integer.Parse throw, and the exception
    ''' reaches the caller.
    ''' </summary>
    Private Function MontarListaNumPer(numperson As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In numperson.Split(","c)
            numeros.Add(Integer.Parse(parte.Trim(), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Central lookup of service-to-typology links, enriched with the names of the company, obra,
    ''' product and planning service. Every parameter is optional: -1 for numbers and "" for text
    ''' mean no filter. The result is a ServicosTipologiaProducao whose DefaultView holds the rows,
    ''' ordered by company, obra, product, contract and service.
    ''' </summary>
    Public Function ConsultarServicosVinculados(Optional CodTipProd As String = "",
                                                Optional CodEmpresa As Integer = -1,
                                                Optional CodObra As String = "",
                                                Optional CodItem As String = "",
                                                Optional CodProd As Integer = -1,
                                                Optional CodServ As String = "",
                                                Optional CodCont As Integer = -1
                                                ) As Repositorio.ServicosTipologiaProducao

        Dim ServTipologiaProducaoBll As New Repositorio.ServicosTipologiaProducao

        Try

            Dim strSQL As String

            ' All joins are inner, so a link whose company, obra, product or planning row no
            ' longer exists does not appear in the result. WHERE 0 = 0 lets each optional filter
            ' below be appended uniformly as an AND clause.
            strSQL = "SELECT   ServicosTipologiaProducao.Empresa_stp
                                 ,Empresas.Desc_emp
                                 ,ServicosTipologiaProducao.Obra_stp
                                 ,Obras.Descr_obr
                                 ,ServicosTipologiaProducao.Prod_stp
                                 ,PlanProd.Descricao_ppl
                                 ,ServicosTipologiaProducao.Contrato_stp
                                 ,ServicosTipologiaProducao.Item_stp
                                 ,ServicosTipologiaProducao.Serv_stp
                                 ,PlanTotal.Descr_plt
                                 ,ServicosTipologiaProducao.Num_stp
                                 ,ServicosTipologiaProducao.CodTipProd_stp
                                 ,PlanTotal.Qtde_plt
                              FROM ServicosTipologiaProducao
                              INNER JOIN Empresas AS Empresas
	                              ON ServicosTipologiaProducao.Empresa_stp = Empresas.Codigo_emp
                              INNER JOIN Obras AS Obras
	                              ON ServicosTipologiaProducao.Empresa_stp = Obras.Empresa_obr
		                              AND ServicosTipologiaProducao.Obra_stp = Obras.Cod_obr
                              INNER JOIN PlanProd AS PlanProd
	                              ON ServicosTipologiaProducao.Prod_stp = PlanProd.Prod_ppl
		                              AND ServicosTipologiaProducao.Empresa_stp = PlanProd.Empresa_ppl
		                              AND ServicosTipologiaProducao.Obra_stp = PlanProd.Obra_ppl
                              INNER JOIN PlanTotal AS PlanTotal
	                              ON ServicosTipologiaProducao.Empresa_stp = PlanTotal.Empresa_plt
		                              AND ServicosTipologiaProducao.Obra_stp = PlanTotal.Obra_plt
		                              AND ServicosTipologiaProducao.Item_stp = PlanTotal.Item_plt
		                              AND ServicosTipologiaProducao.Serv_stp = PlanTotal.Serv_plt
		                              AND ServicosTipologiaProducao.Prod_stp = PlanTotal.Prod_plt
		                              AND ServicosTipologiaProducao.Contrato_stp = PlanTotal.Contrato_plt

                         WHERE 0 = 0"

            If CodEmpresa <> -1 Then strSQL = strSQL & String.Format(" AND Empresa_stp = {0} ", CodEmpresa)

            If Not String.IsNullOrEmpty(CodObra) Then strSQL = strSQL & String.Format(" AND Obra_stp = '{0}' ", Replace(CodObra, "'", "''"))

            If CodItem <> "" Then strSQL = strSQL & String.Format(" AND Item_stp = '{0}' ", Replace(CodItem, "'", "''"))

            If CodProd <> -1 Then strSQL = strSQL & String.Format(" AND Prod_stp = {0} ", CodProd)

            If CodServ <> "" Then strSQL = strSQL & String.Format(" AND Serv_stp = '{0}' ", Replace(CodServ, "'", "''"))

            ' A Serv_stp clause is always appended, either the equality above or this exclusion of
            ' '-1'. Both end with a space, which keeps the GROUP BY appended next separated from
            ' the last filter.
            If CodServ = "" Then strSQL = strSQL & " AND Serv_stp <> '-1' "

            If CodCont <> -1 Then strSQL = strSQL & String.Format(" AND Contrato_stp = {0} ", CodCont)

            If CodTipProd <> "" Then strSQL = strSQL & String.Format(" AND CodTipProd_stp = '{0}' ", Replace(CodTipProd, "'", "''"))

            ' The GROUP BY covers every selected column, so identical rows coming out of the joins
            ' are collapsed into one.
            strSQL = strSQL & "GROUP BY Empresa_stp,Desc_emp,Obra_stp,Descr_obr,Prod_stp,Descricao_ppl,Contrato_stp,Item_stp,Serv_stp,Descr_plt,Num_stp,CodTipProd_stp,Qtde_plt
                         ORDER BY Empresa_stp, Obra_stp, Prod_stp, Contrato_stp , Serv_stp "

            ServTipologiaProducaoBll.loadDefaultView(strSQL)

            Return ServTipologiaProducaoBll

        Catch ex As Exception

            Throw ex

        End Try
    End Function


    ''' <summary>
    ''' Same columns and joins as ConsultarServicosVinculados, but the rows are limited to the keys
    ''' that dbo.fn_ListaChaveInsumoPlanejamento returns for strChave, split on ','. A row must
    ''' match the function's output on all six key columns: company, obra, product, contract, item
    ''' and service.
    ''' </summary>
    Public Function ConsultarServicosVinculadosPorChave(strChave As String) As Repositorio.ServicosTipologiaProducao

        Dim ServTipologiaProducaoBll As New Repositorio.ServicosTipologiaProducao

        Try
            ServTipologiaProducaoBll.loadDefaultView(String.Format(" SELECT     ServicosTipologiaProducao.Empresa_stp
                                                   ,Empresas.Desc_emp
                                                   ,ServicosTipologiaProducao.Obra_stp
                                                   ,Obras.Descr_obr
                                                   ,ServicosTipologiaProducao.Prod_stp
                                                   ,PlanProd.Descricao_ppl
                                                   ,ServicosTipologiaProducao.Contrato_stp
                                                   ,ServicosTipologiaProducao.Item_stp
                                                   ,ServicosTipologiaProducao.Serv_stp
                                                   ,PlanTotal.Descr_plt
                                                   ,ServicosTipologiaProducao.Num_stp
                                                   ,ServicosTipologiaProducao.CodTipProd_stp
                                                   ,PlanTotal.Qtde_plt
                                                FROM ServicosTipologiaProducao
                                                INNER JOIN Empresas AS Empresas
	                                                ON ServicosTipologiaProducao.Empresa_stp = Empresas.Codigo_emp
                                                INNER JOIN Obras AS Obras
	                                                ON ServicosTipologiaProducao.Empresa_stp = Obras.Empresa_obr
		                                                AND ServicosTipologiaProducao.Obra_stp = Obras.Cod_obr
                                                INNER JOIN PlanProd AS PlanProd
	                                                ON ServicosTipologiaProducao.Prod_stp = PlanProd.Prod_ppl
		                                                AND ServicosTipologiaProducao.Empresa_stp = PlanProd.Empresa_ppl
		                                                AND ServicosTipologiaProducao.Obra_stp = PlanProd.Obra_ppl
                                                INNER JOIN PlanTotal AS PlanTotal
	                                                ON ServicosTipologiaProducao.Empresa_stp = PlanTotal.Empresa_plt
		                                                AND ServicosTipologiaProducao.Obra_stp = PlanTotal.Obra_plt
		                                                AND ServicosTipologiaProducao.Item_stp = PlanTotal.Item_plt
		                                                AND ServicosTipologiaProducao.Serv_stp = PlanTotal.Serv_plt
		                                                AND ServicosTipologiaProducao.Prod_stp = PlanTotal.Prod_plt
		                                                AND ServicosTipologiaProducao.Contrato_stp = PlanTotal.Contrato_plt
                                                INNER JOIN dbo.fn_ListaChaveInsumoPlanejamento('{0}',',') as item
                                                      ON item.Empresa   = ServicosTipologiaProducao.Empresa_stp
                                                              AND item.Obra      = ServicosTipologiaProducao.Obra_stp
                                                              AND item.Produto   = ServicosTipologiaProducao.Prod_stp
                                                              AND item.Contrato  = ServicosTipologiaProducao.Contrato_stp
                                                              AND item.Item      = ServicosTipologiaProducao.Item_stp
                                                              AND item.Servico   = ServicosTipologiaProducao.Serv_stp", Replace(strChave, "'", "''")))

            Return ServTipologiaProducaoBll

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Sucesso = True when the contract has at least one item whose service has a typology
    ''' link in the same company. The match is by company and service code only, so any link for
    ''' that service code counts. ServicoPl and item narrow the search when supplied.
    ''' </summary>
    Public Function ConsultarServPlanAcompContratoVinculado(Empresa As Integer, ContratoServ As Integer, Optional Obra As String = "", Optional ServicoPl As String = "", Optional ItemPl As String = "", Optional ProdutoPl As Integer = -1, Optional item As Integer = -1) As ResultadoExecucao
        Dim ResultExec As New ResultadoExecucao
        ResultExec.Sucesso = False
        Try

            Using ItensContratoBll As New ItensContrato

                With ItensContratoBll
                    .Query.AddResultColumn("Descr_itens")
                    ' The join pairs contract items with typology links on Empresa and Serv only;
                    ' contract, item and obra are not compared.
                    .Joins.Add("ServicosTipologiaProducao")
                    .Joins("ServicosTipologiaProducao").Empresa_itens.JoinColumn = ServicosTipologiaProducao.ColumnNames.Empresa_stp
                    .Joins("ServicosTipologiaProducao").Serv_itens.JoinColumn = ServicosTipologiaProducao.ColumnNames.Serv_stp

                    .Where.Empresa_itens.Value = Empresa
                    .Where.Empresa_itens.Operator = WhereParameter.Operand.Equal

                    .Where.Contrato_itens.Value = ContratoServ
                    .Where.Contrato_itens.Operator = WhereParameter.Operand.Equal

                    If Not ServicoPl = "" Then
                        .Where.Serv_itens.Value = ServicoPl
                        .Where.Serv_itens.Operator = WhereParameter.Operand.Equal
                    End If

                    If item <> -1 Then
                        .Where.Item_itens.Value = item
                        .Where.Item_itens.Operator = WhereParameter.Operand.Equal
                    End If

                    .Query.Load()

                    If .DefaultView.RecordCount > 0 Then
                        ResultExec.Sucesso = True
                    End If

                End With

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return ResultExec

    End Function


    ''' <summary>
    ''' Same query and result rule as ConsultarServPlanAcompContratoVinculado. Sucesso = True means
    ''' the contract has an item whose service code has a typology link in the company.
    ''' </summary>
    Public Function VerificarVinculoDeServDeContratoComTipologia(Empresa As Integer, ContratoServ As Integer, Optional ServicoPl As String = "", Optional item As Integer = -1) As ResultadoExecucao
        Dim ResultExec As New ResultadoExecucao

        ResultExec.Sucesso = False

        Try

            Using ItensContratoBll As New ItensContrato

                With ItensContratoBll
                    .Query.AddResultColumn("Descr_itens")
                    .Joins.Add("ServicosTipologiaProducao")
                    .Joins("ServicosTipologiaProducao").Empresa_itens.JoinColumn = ServicosTipologiaProducao.ColumnNames.Empresa_stp
                    .Joins("ServicosTipologiaProducao").Serv_itens.JoinColumn = ServicosTipologiaProducao.ColumnNames.Serv_stp

                    .Where.Empresa_itens.Value = Empresa
                    .Where.Empresa_itens.Operator = WhereParameter.Operand.Equal

                    .Where.Contrato_itens.Value = ContratoServ
                    .Where.Contrato_itens.Operator = WhereParameter.Operand.Equal

                    If Not ServicoPl = "" Then
                        .Where.Serv_itens.Value = ServicoPl
                        .Where.Serv_itens.Operator = WhereParameter.Operand.Equal
                    End If

                    If item <> -1 Then
                        .Where.Item_itens.Value = item
                        .Where.Item_itens.Operator = WhereParameter.Operand.Equal
                    End If

                    .Query.Load()

                    If .DefaultView.RecordCount > 0 Then
                        ResultExec.Sucesso = True
                    End If

                End With

            End Using

        Catch ex As Exception
            Throw ex
        End Try

        Return ResultExec

    End Function

    ''' <summary>
    ''' Lists the typologies and personalized units that reach the given service contract through
    ''' the chain unit, typology, service link, planning total, contract planning item, filtered by
    ''' company, obra and ContratoServ_icp. The GROUP BY returns each typology and unit pair once,
    ''' even when several linked services lead to it.
    ''' </summary>
    Public Function ConsultarUnidadesItensDeContratoVinculados(Empresa As Integer, ContratoServ As Integer, Obra As String) As Recordset

        Dim sqlComm As New StringBuilder
        Dim unidadeBll As New UAUrecordset

        Try

            sqlComm.Append(" SELECT tipologia.Codigo_tipprod, " &
                            "       tipologia.Descricao_tipprod, " &
                           "       UnidadePer.NumPer_unid, " &
                           "       UnidadePer.Identificador_unid " &
                           " FROM   UnidadePer " &
                           "       INNER JOIN TipologiaProducao AS tipologia " &
                           "            ON  Tipologia.Codigo_tipprod = UnidadePer.CodTipProd_unid " &
                           "       INNER JOIN ServicosTipologiaProducao " &
                           "            ON  ServicosTipologiaProducao.CodTipProd_stp = Tipologia.Codigo_tipprod " &
                           "       INNER JOIN PlanTotal " &
                           "            ON  PlanTotal.Item_plt = ServicosTipologiaProducao.Item_stp " &
                           "            AND PlanTotal.Serv_plt = ServicosTipologiaProducao.Serv_stp " &
                           "            AND PlanTotal.Prod_plt = ServicosTipologiaProducao.Prod_stp " &
                           "            AND PlanTotal.Contrato_plt = ServicosTipologiaProducao.Contrato_stp " &
                           "            AND PlanTotal.Obra_plt = ServicosTipologiaProducao.Obra_stp " &
                           "            AND PlanTotal.Empresa_plt = ServicosTipologiaProducao.Empresa_stp " &
                           "       INNER JOIN ItensContPl " &
                           "            ON  ItensContPl.Empresa_icp = PlanTotal.Empresa_plt " &
                           "            AND ItensContPl.Obra_icp = PlanTotal.Obra_plt " &
                           "            AND ItensContPl.Item_icp = PlanTotal.Item_plt " &
                           "            AND ItensContPl.Serv_icp = PlanTotal.Serv_plt " &
                           "            AND ItensContPl.Prod_icp = PlanTotal.Prod_plt " &
                           "            AND ItensContPl.Contrato_icp = PlanTotal.Contrato_plt " &
                           " WHERE  UnidadePer.Empresa_unid =  " & Empresa &
                           "       AND UnidadePer.Obra_unid = '" & Replace(Obra, "'", "''") & "'" &
                           "       AND ItensContPl.ContratoServ_icp = " & ContratoServ &
                           " GROUP BY " &
                           "        tipologia.Codigo_tipprod, " &
                           "        tipologia.Descricao_tipprod, " &
                           "        UnidadePer.NumPer_unid, " &
                           "        UnidadePer.Identificador_unid ")

            Dim tipologiaBll As New TipologiaProducao

            Return tipologiaBll.LoadSqlRecordset(sqlComm.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sucesso = True means structure was found: at least one row ties the service and product in
    ''' the obra to an EstruturaContrato entry of a contract item, restricted to contracts with
    ''' Status_cont = 1 and Situacao_cont = 0. The Mensagem text mirrors the flag.
    ''' </summary>
    Private Function VerificarSeTemEstruturaNoContrato(empresa As Integer, obra As String, servico As String, produto As Integer) As ResultadoExecucao

        Dim resultadoData As New ResultadoExecucao
        Dim sqlComm As New StringBuilder
        Dim rst As New RecordsetClass

        Try

            With sqlComm
                .Append(" Select ItensContPl.Serv_icp ")
                .Append(" FROM ItensContPl ")
                .Append("   INNER JOIN ItensContrato ")
                .Append("     ON ItensContPl.ItemContServ_icp = ItensContrato.Item_itens ")
                .Append("     AND ItensContPl.Empresa_icp = ItensContrato.Empresa_itens ")
                .Append("     AND ItensContPl.ContratoServ_icp = ItensContrato.Contrato_itens ")
                .Append("  INNER JOIN EstruturaContrato ")
                .Append("     ON EstruturaContrato.Empresa_est = ItensContrato.Empresa_itens ")
                .Append("     AND EstruturaContrato.Item_est = ItensContrato.Item_itens ")
                .Append("     AND EstruturaContrato.Contrato_est = ItensContrato.Contrato_itens ")
                .Append("  INNER JOIN Contratos ")
                .Append("     ON Contratos.Empresa_cont = ItensContrato.Empresa_itens ")
                .Append("     AND Contratos.Cod_cont = ItensContrato.Contrato_itens ")
                .Append("  WHERE Contratos.Empresa_cont = " & empresa)
                .Append("     AND ItensContPl.Obra_icp = '" & Replace(obra, "'", "''") & "'")
                .Append("     AND ItensContPl.Serv_icp = '" & Replace(servico, "'", "''") & "'")
                .Append("     AND ItensContPl.Prod_icp = " & produto)
                .Append("      AND contratos.Status_cont = 1")
                .Append("      AND contratos.Situacao_cont = 0")


                Dim contratoBLL As New EstruturaContrato

                ' Only the row count matters, so the selected column is not read.
                If contratoBLL.LoadSqlRecordset(.ToString).RecordCount > 0 Then
                    resultadoData.Sucesso = True
                    resultadoData.Mensagem = "Tem Estrutura"
                Else
                    resultadoData.Sucesso = False
                    resultadoData.Mensagem = "Não tem Estrutura"
                End If

                Return resultadoData

            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Loads every column of the typology with this exact code. Callers test RowCount, and zero
    ''' means the code does not exist. With the default "", the filter compares against an empty
    ''' code.
    ''' </summary>
    Public Function ConsultarTipologiaProducaoPorChave(Optional CodigoTipProd As String = "") As TipologiaProducao

        Try

            Dim TipologiaProducaoBll As New TipologiaProducao

            With TipologiaProducaoBll

                .Query.AddResultExpression(.QuerySource & ".*")
                .Where.Codigo_tipprod.Value = CodigoTipProd

                .Query.Load()

            End With

            Return TipologiaProducaoBll

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns "code - description" for the typology of a personalized unit, taken from the first
    ''' matching row, or "" when no row matches. The joins through ServicosTipologiaProducao follow
    ''' company, obra, product and typology, so the result depends on that typology having a link
    ''' for the unit's product in the same obra.
    ''' </summary>
    Public Function ConsultarTipologiaPorUnidadePer(empresa As Integer, obra As String, numPer As Integer) As String
        ' Assigning to the function name sets the value returned when the query finds no row and
        ' the method falls through to End Function.
        ConsultarTipologiaPorUnidadePer = ""
        Try

            Using unidadeBll As New UnidadePer

                With unidadeBll

                    .Query.AddResultColumn("CodTipProd_unid")

                    .Joins.Add("ServicosTipologiaProducao")
                    .Joins("ServicosTipologiaProducao").Empresa_unid.JoinColumn = ServicosTipologiaProducao.ColumnNames.Empresa_stp
                    .Joins("ServicosTipologiaProducao").Obra_unid.JoinColumn = ServicosTipologiaProducao.ColumnNames.Obra_stp
                    .Joins("ServicosTipologiaProducao").Prod_unid.JoinColumn = ServicosTipologiaProducao.ColumnNames.Prod_stp
                    .Joins("ServicosTipologiaProducao").CodTipProd_unid.JoinColumn = ServicosTipologiaProducao.ColumnNames.CodTipProd_stp

                    .Joins.Add("TipologiaProducao")
                    .Joins("TipologiaProducao").CodTipProd_unid.JoinColumn = TipologiaProducao.ColumnNames.Codigo_tipprod

                    .Query.AddResultColumn(TipologiaProducao.ColumnNames.Descricao_tipprod)

                    .Where.Empresa_unid.Value = empresa
                    .Where.Empresa_unid.Operator = WhereParameter.Operand.Equal

                    .Where.Obra_unid.Value = obra
                    .Where.Obra_unid.Operator = WhereParameter.Operand.Equal

                    .Where.NumPer_unid.Value = numPer
                    .Where.NumPer_unid.Operator = WhereParameter.Operand.Equal

                    .Query.Load()

                    If .DefaultView.RecordCount > 0 Then
                        Return .DefaultView.Fields("CodTipProd_unid").Value & " - " & .DefaultView.Fields(TipologiaProducao.ColumnNames.Descricao_tipprod).Value
                    End If

                End With

            End Using


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the specific service link (company, obra, product, service, contract,
    ''' item) shares its typology with the personalized unit numbered NumPer in that company, obra
    ''' and product.
    ''' </summary>
    Public Function ServicoTemUnidadeVinculadaPorProduto(Empresa As Integer, Obra As String, Produto As Integer, Servico As String, ContratoPl As Integer, ItemPl As String, NumPer As Integer) As Boolean
        Try

            Dim servTipBll As New Repositorio.ServicosTipologiaProducao

            With servTipBll

                .Joins.Add("UnidadePer")
                .Joins("UnidadePer").Empresa_stp.JoinColumn = UnidadePer.ColumnNames.Empresa_unid
                .Joins("UnidadePer").Obra_stp.JoinColumn = UnidadePer.ColumnNames.Obra_unid
                .Joins("UnidadePer").Prod_stp.JoinColumn = UnidadePer.ColumnNames.Prod_unid
                .Joins("UnidadePer").CodTipProd_stp.JoinColumn = UnidadePer.ColumnNames.CodTipProd_unid

                .Where.Empresa_stp.Value = Empresa
                .Where.Empresa_stp.Operator = WhereParameter.Operand.Equal

                .Where.Obra_stp.Value = Obra
                .Where.Obra_stp.Operator = WhereParameter.Operand.Equal

                .Where.Prod_stp.Value = Produto
                .Where.Prod_stp.Operator = WhereParameter.Operand.Equal

                .Where.Serv_stp.Value = Servico
                .Where.Serv_stp.Operator = WhereParameter.Operand.Equal

                .Where.Contrato_stp.Value = ContratoPl
                .Where.Contrato_stp.Operator = WhereParameter.Operand.Equal

                .Where.Item_stp.Value = ItemPl
                .Where.Item_stp.Operator = WhereParameter.Operand.Equal

                ' The unit number is supplied as a VarChar parameter, so it is compared against
                ' NumPer_unid as text.
                .Query.AddWhereParemeter(WhereParameter.Conj.AndX, " UnidadePer.NumPer_unid ", SqlDbType.VarChar, WhereParameter.Operand.Equal, NumPer)

                .Query.Load()

                If .DefaultView.RecordCount > 0 Then
                    Return True
                Else
                    Return False
                End If

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso = True here means the contract item has no typology links: no linked service reaches
    ''' it through the contract planning items. A count of one or more returns False.
    ''' </summary>
    Public Function VerificaServicosDeContratoVinculadosATipologia(empresa As Short, contratoServ As Integer, itemContrato As Integer) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim contratoBll As New TipologiaProducao

        Dim rst As New UAUADODB.Recordset
        Dim resultadoExecucao As New ResultadoExecucao
        Try


            sql.Append("SELECT * FROM ServicosTipologiaProducao ")
            sql.Append(" INNER JOIN ItensContPl ON Empresa_stp = Empresa_icp AND Obra_stp = Obra_icp AND Item_stp = Item_icp AND Serv_stp = Serv_icp AND Prod_stp = Prod_icp AND Contrato_stp = Contrato_icp ")


            sql.Append(" INNER JOIN ItensContrato ON Empresa_itens = ItensContPl.Empresa_icp AND ItensContrato.Contrato_itens = ItensContPl.ContratoServ_icp AND ItensContrato.Item_itens = ItensContPl.ItemContServ_icp ")

            sql.Append(" WHERE Empresa_itens = " & empresa)
            sql.Append(" And Contrato_itens = " & contratoServ)
            sql.Append(" And Item_itens = " & itemContrato)

            rst = contratoBll.LoadSqlRecordset(sql.ToString)
            resultadoExecucao.Sucesso = (rst.RecordCount = 0)


            Return resultadoExecucao

        Catch ex As Exception
            Throw ex
        Finally
            ' The Finally block runs after Return has already captured the reference, so setting
            ' resultadoExecucao to Nothing does not affect the object the caller receives.
            sql = Nothing
            contratoBll = Nothing
            rst = Nothing
            resultadoExecucao = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Returns the contract items of the given service contract that are reached from a typology
    ''' link through ItensContPl. No DISTINCT or GROUP BY is applied, so an item appears once for
    ''' each linked service row that maps to it.
    ''' </summary>
    Public Function RetornaItensDeContratoVinculadosATipologia(empresa As Short, contratoServ As Integer) As ItensContrato

        Dim sql As New StringBuilder
        Dim contratoBll As New ItensContrato
        Dim contratoPLBLL As New TipologiaProducao
        Dim resultadoExecucao As New ResultadoExecucao
        Try


            sql.Append("SELECT ItensContrato.* FROM ServicosTipologiaProducao ")
            sql.Append(" INNER JOIN ItensContPl ON Empresa_stp = Empresa_icp AND Obra_stp = Obra_icp AND Item_stp = Item_icp AND Serv_stp = Serv_icp AND Prod_stp = Prod_icp AND Contrato_stp = Contrato_icp ")

            sql.Append(" INNER JOIN ItensContrato ON Empresa_itens = ItensContPl.Empresa_icp AND ItensContrato.Contrato_itens = ItensContPl.ContratoServ_icp AND ItensContrato.Item_itens = ItensContPl.ItemContServ_icp ")

            sql.Append(" WHERE Empresa_itens = " & empresa)
            sql.Append(" And Contrato_itens = " & contratoServ)

            ' The rows are loaded into the ItensContrato entity itself, so callers read them
            ' through its fields and DefaultView.
            contratoBll.LoadFromSqlRepository(sql.ToString)


            Return contratoBll

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
End Class
