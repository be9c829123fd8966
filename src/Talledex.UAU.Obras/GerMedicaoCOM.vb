' Manages contract measurements (medições) through SQL tables. It validates a measurement's
' deletion and then removes its dependent rows, checks whether a measurement may be approved,
' turns excess into discounts, recalculates excess per item, and spreads a measurement's value
' across linked advances in temporary tables. Most methods build SQL text, load it into repository
' entities or recordsets, and then read the first row or walk the cursor. Two instance lists carry
' state between calls: AdicionarItensContNaListaTemp fills item numbers for
' AjustarVincItensMedicao, and AddChaveAdContSI queues keys for AtualizarExcedenteItensMedicao.
' The deletion origin only shapes the audit event text.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Exposes the public members to COM clients as well as to .NET. The two lists below live as long
''' as the instance, so a caller that queues data must use the same object for the follow-up call.
''' </summary>
<ComClass()>
Public Class GerMedicaoCOM
    Implements IDisposable

    ''' <summary>
    ''' Holds distinct, non-zero AdContSi numbers queued by AddChaveAdContSI.
    ''' AtualizarExcedenteItensMedicao walks this list, and nothing in the class clears it, so each
    ''' later call on the same instance processes the same keys again.
    ''' </summary>
    Private _listaChaveAdContSI As New List(Of Int32)
    ''' <summary>
    ''' Holds the contract item numbers captured by AdicionarItensContNaListaTemp.
    ''' AjustarVincItensMedicao reads this list and returns success without doing anything while it
    ''' is empty.
    ''' </summary>
    Private _listaItensContMedicaoTemp As New List(Of Integer)
    ''' <summary>
    ''' Marker text written into Obs_DescM of every discount created from excess.
    ''' ValidarSaldoItemMedicaoComValorMedido also searches for it with LIKE to tell those discounts
    ''' apart from others, so changing the text stops earlier discounts from being recognised.
    ''' </summary>
    Private Const _obsDescontoGeradoPorExcedente As String = "Desconto originado de excedente da medição"

#Region "CONSTRUTORES"

    ''' <summary>
    ''' Records where a deletion was started from. Its value selects the description and the origin
    ''' text written to the deletion event.
    ''' </summary>
    Public Enum EnOrigemExclusao
        WEB
        API
        Desktop
    End Enum
    ''' <summary>
    ''' Stays Desktop when the parameterless constructor is used and the property is never set.
    ''' </summary>
    Private _OrigemExclusao As EnOrigemExclusao = EnOrigemExclusao.Desktop

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub New(origem As EnOrigemExclusao)
        MyBase.New
        _OrigemExclusao = origem
    End Sub

    ''' <summary>
    ''' COM clients can only create the object through the parameterless constructor, so this setter
    ''' is how they change the origin before calling ExcluirDadosMedicao.
    ''' </summary>
    Public WriteOnly Property OrigemExclusao As EnOrigemExclusao
        Set(value As EnOrigemExclusao)
            _OrigemExclusao = value
        End Set
    End Property
#End Region

#Region "PROPRIEDADES"

    ''' <summary>
    ''' Exposes the marker text so that callers write and recognise discounts generated from excess
    ''' the same way this class does.
    ''' </summary>
    Public Overloads ReadOnly Property ObsDescontoGeradoPorExcedente() As String
        Get
            Return (_obsDescontoGeradoPorExcedente)
        End Get
    End Property
#End Region

#Region "MÉTODOS"
    ''' <summary>
    ''' Loads the measurement's items and stores their contract item numbers in
    ''' _listaItensContMedicaoTemp, replacing any earlier list. Without telaManutencao it takes
    ''' every stored item; with it, only items missing from the session table #itensmedicao_tmp.
    ''' Call this before AjustarVincItensMedicao on the same instance.
    ''' </summary>
    Public Sub AdicionarItensContNaListaTemp(empresa As Short, contrato As Integer, medicao As Integer, telaManutencao As Boolean)
        Dim _geMed As New Comp.GerMedicao
        Try
            ' Reads the first table of the loaded data set and parses the ItensCont_Item column of
            ' each row into an integer.
            _listaItensContMedicaoTemp = (From item In CType(VerificarSeItemFoiRemovidoDaMedicao(empresa, contrato, medicao, telaManutencao), BusinessEntity).GetDataSet.Tables(0)
                                          Select Integer.Parse(item("ItensCont_Item"))).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <Summary>
    ''' Excluir dados da medição
    ''' </Summary>
    Public Function ExcluirDadosMedicao(ByVal codEmpresa As Integer, ByVal codObra As String, codContrato As Integer, codMedicao As Integer, ByVal usuario As String) As Comp.ResultadoExecucao
        ' Runs every validation first, then deletes the dependent rows, and deletes the
        ' measurement row last. It returns at the first step whose result is not successful. Each
        ' step's ResultadoExecucao replaces the previous one, so the returned object carries only
        ' the failing step's messages or, on success, the final confirmation added to the last
        ' result.
        Dim resultado As New Comp.ResultadoExecucao
        Dim geMed As New Comp.GerMedicao
        Dim msg As String

        'objetos
        Dim aprovacoesMedicao As List(Of ItensMedicaoInfo)
        Dim geContrato As New GerContratosCOM
        Dim processos As List(Of Integer)
        Dim _contrato As New Repositorio.Contratos

        Try
            ' When the caller passes no work code, it is read from the contract. An unknown
            ' contract ends the call with a message and nothing is deleted.
            If String.IsNullOrEmpty(codObra) Then
                Using _geContrato As New Comp.GerContratos
                    _contrato = _geContrato.ConsultarContratoPorChave(codEmpresa, codContrato)
                    If _contrato.RowCount = 0 Then
                        resultado.AddMensagem(String.Format("O contrato informado <{0}> não existe para a empresa informada <{1}>.", codContrato, codEmpresa))
                        Return resultado
                    End If
                    codObra = _contrato.Obra_cont
                End Using
            End If

            'Validações
            If geMed.ConsultarMedicaoPorChave(codEmpresa, codContrato, codMedicao).RowCount = 0 Then
                ' A measurement that does not exist for this company and contract stops the
                ' deletion before anything else is read.
                resultado.AddMensagem("A medição informado para exclusão não existe para esse contrato.")
                Return resultado
            End If
            'itens com preço unitário diferente do contrato
            aprovacoesMedicao = ValidarPrecoUnitarioMedicao(codEmpresa, codObra, codContrato, codMedicao)

            ' The items whose unit price differs from the contract are read just above. This must
            ' happen before the ItensMedicao rows are deleted, because the authorised-link
            ' adjustment near the end needs them and they no longer exist by then. Any paid
            ' account or payment process that refers to the measurement blocks the deletion, and
            ' the message lists the process numbers.
            processos = MedicaoPossuiProcessos(codEmpresa, codContrato, codMedicao)
            If processos.Count > 0 Then
                resultado.AddMensagem("Não é possível excluir a medição, pois existem processos de pagamentos gerados a partir desta.")
                resultado.AddMensagem(" ")
                resultado.AddMensagem(String.Format("Números dos processos gerados: {0}", String.Join(", ", processos.ToArray())))
                resultado.Sucesso = False
                Return resultado
            End If

            ' Any approval record blocks the deletion. Only the row count of
            ' ConsultaAprovacaoMedicao is used here.
            If ConsultaAprovacaoMedicao(codEmpresa, codContrato, codMedicao).RowCount <> 0 Then
                resultado.AddMensagem("Existe aprovação para essa medição, nesse caso ela não poderá ser excluída.")
                resultado.Sucesso = False
                Return resultado
            End If

            '################################## verificar no itensmedicao se o item esta vinculado a um outro ITENS
            resultado = geMed.ValidarExclusaoItemMedicao(codEmpresa, codContrato, codMedicao, 0, False)
            ' The item-link validation runs for the whole measurement, with item 0 and False. When
            ' it fails, its own message is kept and placed after a heading that points the user to
            ' the links screen.
            If Not resultado.Sucesso Then
                msg = resultado.Mensagem
                resultado.LimparMensagem()
                resultado.AddMensagem(String.Format("A medição {0} não pode ser excluída, pois nesta há itens de materiais que estão vinculados à itens de serviços, verifique a tela ""Vínculos medição"" para identificá-los.", codMedicao) & vbNewLine)
                resultado.AddMensagem(msg)
                Return resultado
            End If

            ' Refuses when another measurement's advance link records this measurement as its
            ' origin, meaning excess generated here is already used elsewhere.
            resultado = ValidarSePodeExcluirAdiantamentosDaMedicao(codEmpresa, codContrato, codMedicao)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Excluir
            resultado = ExcluirAcresDescMedicao(codEmpresa, codContrato, codMedicao)
            ' From here on rows are removed in a fixed order: additions and discounts, per-item
            ' advance rows, advance links, discounts, and the measurement's items. After that come
            ' the payment parcels, the execution-tracking reset, the authorised links, the event,
            ' the evaluations, the excess rows, the attachments and finally the measurement.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ExcluirAdContSiMed(codEmpresa, codObra, codContrato, codMedicao)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ExcluirVincAdiantMedicao(codEmpresa, codContrato, codMedicao)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ExcluirDescMedicao(codEmpresa, codContrato, codMedicao)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado = ExcluirItensMedicao(codEmpresa, codContrato, codMedicao)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' Removes the measurement's payment parcels through the component, passing 0 and 0 for
            ' the remaining keys.
            resultado = geMed.ExcluirParcProcMedicao(codEmpresa, codContrato, codMedicao, 0, 0)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'alteração de acompexec
            resultado = AlterarAcompExecContrato(codEmpresa, codContrato, codMedicao)
            ' AlterarAcompExecContrato has just reopened the execution-tracking rows tied to this
            ' measurement by setting status 1 and clearing the measurement code.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Altera vinculo autorizado
            If aprovacoesMedicao.Count <> 0 Then
                ' Runs only when the contract is tied to planning and at least one item price
                ' differed. The contract is read again so that a failing adjustment is tolerated
                ' only when the contract exists with status 2; any other failure stops the
                ' deletion. The final value check passes True in the position where
                ' AjustarVincItensMedicao passes permitirExcluirEmAditivo.
                Using _geContratos As New Comp.GerContratos
                    _contrato = _geContratos.ConsultarContratoPorChave(codEmpresa, codContrato)
                End Using

                For Each itemMedicao As ItensMedicaoInfo In aprovacoesMedicao
                    resultado = geContrato.AjustarAutVincContrato(codEmpresa, codObra, codContrato, False, itemMedicao.ItensCont_Item, True, True)

                    If Not resultado.Sucesso Then
                        ' A contract that is not found (RowCount ≤ 0) or has a status other than 2
                        ' turns an adjustment failure into a stop.
                        If _contrato.RowCount <= 0 OrElse _contrato.Status_cont <> 2 Then
                            Return resultado
                        End If
                    End If
                Next
                resultado = geContrato.ValidarValorVinculadoContrato(codEmpresa, codObra, CInt(codContrato), False, True)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            'Gravar evento de exclusao
            resultado.Sucesso = GravarEventoExclusaoMedicao(codEmpresa, codContrato, codMedicao, usuario)
            ' The event flag overwrites only Sucesso of the current result, so messages already in
            ' that object stay in it.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Excluir avaliação do fornecedor
            resultado = ExcluirAvalFornecedor(codEmpresa, codContrato, codMedicao)
            ' Supplier evaluations are deleted before the measurement row because their SQL finds
            ' the supplier through a subquery on Medicoes. Once that row is gone the subquery
            ' yields no person and nothing would match.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Excedente medição
            resultado = ExcluirExcedenteMed(codEmpresa, codContrato, codMedicao)
            If Not resultado.Sucesso Then
                Return resultado
            End If


            'Excluir anexos da medição
            resultado = ExcluirAvalForm(codEmpresa, codContrato, codMedicao)
            ' Attachments are found by a key built from the company, contract and measurement
            ' codes.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Excluir medição
            resultado.Sucesso = ExcluirMedicao(codEmpresa, codContrato, codMedicao)
            ' The measurement row is deleted only after every dependent table has been cleared
            ' above.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'RECALCULA SALDO ITENS CONTRATO BASEADO EM MEDICAO
            resultado = geMed.RecalcularSaldoMedicao_Itens(codEmpresa, codContrato, True, 0, "ItensMedicao", "", 0, 0, 0, 0)
            ' Contract item balances are recalculated from ItensMedicao now that this
            ' measurement's items are gone. Every argument other than the company and contract is
            ' fixed.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' The confirmation text is added to the result returned by the recalculation.
            resultado.AddMensagem("Medição excluída!")

            geContrato.Dispose()
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Re-adjusts the authorised link of each contract item captured earlier in
    ''' _listaItensContMedicaoTemp, then validates the contract's linked value. With blnMntMedicao
    ''' it first asks for the contract's link type and returns success when that type is 0. A
    ''' failing item adjustment is skipped only when permitirExcluirEmAditivo is set and the
    ''' contract was found with status 2; otherwise that failure is returned at once.
    ''' </summary>
    Public Function AjustarVincItensMedicao(empresa As Short,
                                           strObra As String,
                                           numContrato As Integer,
                                           Optional blnMntMedicao As Boolean = False,
                                           Optional permitirExcluirEmAditivo As Boolean = False
                                           ) As Comp.ResultadoExecucao
        Dim resultado As Comp.ResultadoExecucao

        resultado = New Comp.ResultadoExecucao

        Dim geContrato As GerContratosCOM
        Dim geContratos As New Comp.GerContratos
        Dim _contratos As Contratos

        Try
            If blnMntMedicao Then
                If geContratos.ConsultarTipoVinculoContrato(CInt(empresa), numContrato) = 0 Then
                    'Nao existe vinculo
                    resultado.Sucesso = True
                    Return resultado
                End If
            End If

            ' Nothing was captured, either because AdicionarItensContNaListaTemp was not called or
            ' because the measurement had no items, so there is nothing to adjust.
            If _listaItensContMedicaoTemp.Count = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            geContrato = New GerContratosCOM

            ' Read once before the loop. A Cod_cont above 0 is how the loop tells that the
            ' contract was found.
            _contratos = geContratos.ConsultarContratoPorChave(empresa, numContrato)
            For Each item As Integer In _listaItensContMedicaoTemp
                resultado = geContrato.AjustarAutVincContrato(empresa, strObra, numContrato, False, item, True, True)
                If Not resultado.Sucesso Then
                    If Not (permitirExcluirEmAditivo AndAlso _contratos.Cod_cont > 0 AndAlso _contratos.Status_cont = 2) Then
                        Return resultado
                    End If
                End If
            Next
            ' Both branches return the validation result unchanged.
            resultado = geContrato.ValidarValorVinculadoContrato(empresa, strObra, numContrato, False, permitirExcluirEmAditivo)
            If Not resultado.Sucesso Then
                Return resultado
            Else
                Return resultado
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty list when the contract is not tied to planning, or when no measured item
    ''' has a unit price different from its contract item. As soon as one item differs, it returns
    ''' the whole list read through ConsultarItensMedicaoPorContrato for that measurement, not only
    ''' the differing items.
    ''' </summary>
    Private Function ValidarPrecoUnitarioMedicao(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codContrato As Integer, ByVal codMedicao As Integer) As List(Of Repositorio.ItensMedicaoInfo)
        Dim strSqlString As String
        Dim _sqlclient As New Repositorio.Contratos
        Dim resultado As New Comp.ResultadoExecucao
        Dim itensMedicao As New List(Of ItensMedicaoInfo)

        Try
            Using _geContrato As New Comp.GerContratos
                If _geContrato.ConsultarVinculoContratoAoPlanejamentoPorContrato(codEmpresa, codObra, codContrato).RowCount = 0 Then
                    Return itensMedicao
                End If
            End Using

            ' Joins each measured item to its contract item by company, contract, input code and
            ' item number, keeping rows whose measured unit price differs. Only the row count is
            ' used.
            strSqlString = String.Format("Select * 
                    FROM ItensMedicao
                    INNER JOIN ItensContrato 
                    ON Empresa_item = Empresa_itens 
                    AND Contrato_item = Contrato_itens
                    AND Ins_item = Serv_itens 
                    AND ItensCont_Item = Item_itens
                    INNER Join Contratos 
                    ON Empresa_item = Empresa_cont 
                    AND Contrato_item = Cod_cont 
                    WHERE Empresa_item = {0}  
                    AND Contrato_item = {1} 
                    AND CodMed_item = {2} 
                    AND PrecoUnit_item <> Preco_itens", codEmpresa, codContrato, codMedicao)
            _sqlclient.loadDefaultView(strSqlString)

            If _sqlclient.RowCount > 0 Then
                Using _geMedicao As New Comp.GerMedicao
                    itensMedicao = CType(_geMedicao.ConsultarItensMedicaoPorContrato(codEmpresa, codContrato, codMedicao), BusinessEntity).GetToList(Of ItensMedicaoInfo)()
                End Using
            End If

            Return itensMedicao

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "ExcluirDadosMedicao - Rotinas de exclusão da medição"
    ''' <Summary>
    ''' Exclui uma medição {tabela Medicao)
    ''' </Summary>
    Private Function ExcluirMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal codMed As Integer) As Boolean
        ' Deletes the measurement row by its key; the arguments go in measurement, contract,
        ' company order. Errors propagate as exceptions, so True is the only value ever returned.
        Try
            Dim med As New Repositorio.Medicoes
            med.Delete(codMed, contrato, empresa)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <Summary>
    ''' Exclui os anexos da medição
    ''' </Summary>
    Private Function ExcluirAvalForm(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Comp.ResultadoExecucao

        ' Removes every attachment registered under the key "MEDICAO:
        ' company-contract-measurement", for example "MEDICAO: 1-25-3" for company 1, contract 25,
        ' measurement 3. Sucesso is false only while the call runs; an error surfaces as an
        ' exception, not as a false result.
        Dim geAnexo As New Comp.GerAnexo
        Dim resultado As New Comp.ResultadoExecucao

        Try
            resultado.Sucesso = False
            geAnexo.ExcluirAnexos("MEDICAO: " & codEmpresa.ToString() & "-" & codContrato.ToString() & "-" & codMedicao.ToString, codEmpresa, True, Nothing)
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <Summary>
    ''' Exclui os excedentes medidos que foram gerados a partir da medição que está sendo excluída(Tabela: ExcedenteMed)
    ''' </Summary>
    Private Function ExcluirExcedenteMed(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Comp.ResultadoExecucao
        ' Deletes the ExcedenteMed rows of the measurement. The three Where values are combined
        ' with AND, so only rows matching the company, the contract and the measurement are
        ' removed.
        Dim _ExcedenteMed As New Repositorio.ExcedenteMed
        Dim resultado As New Comp.ResultadoExecucao

        Try
            _ExcedenteMed.Where.Empresa_exmed.Value = codEmpresa
            _ExcedenteMed.Where.Contrato_exmed.Value = codContrato
            _ExcedenteMed.Where.CodMed_exmed.Value = codMedicao
            _ExcedenteMed.Query.DeleteFromQuery("AND")


            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <Summary>
    ''' Exclui a avaliação do fornecedor gerada pela medição
    ''' </Summary>
    Private Function ExcluirAvalFornecedor(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Comp.ResultadoExecucao
        ' Deletes the supplier evaluations that the measurement generated. The supplier is taken
        ' from the contract that the measurement belongs to.
        Dim _AvalFornecedor As New Repositorio.AvalFornecedor
        Dim strSql As String
        Dim resultado As New Comp.ResultadoExecucao

        Try
            ' Only evaluations of that supplier whose origin text starts with MEDICOES followed by
            ' the three codes are removed. If the measurement row is missing, the subquery returns
            ' NULL and no row matches.
            strSql = String.Format("DELETE FROM AvalFornecedor
                          WHERE CodPes_AvalFor = (SELECT CodPes_cont 
                                                    FROM Medicoes
                                                   INNER JOIN Contratos 
                                                      ON empresa_med = empresa_cont 
                                                     AND Contrato_med = Cod_cont 
                                                   WHERE Empresa_med = {0}
                                                     AND Contrato_med = {1}
                                                     AND Cod_med = {2})
                           AND Origem_AvalFor = 'MEDICOES {3}-{4}-{5}'", codEmpresa, codContrato, codMedicao, codEmpresa, codMedicao, codContrato)
            _AvalFornecedor.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <Summary>
    ''' Grava o evento da exclusão da medição
    ''' </Summary>
    Private Function GravarEventoExclusaoMedicao(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer, ByVal usuario As String) As Boolean
        ' Inserts one audit event for the deletion. The key has the form "1-CONT:25-MEDICAO:3",
        ' with object "Medição" and action "Exclusão". Date and time go in separate fields, and
        ' the description and origin come from _OrigemExclusao. Returns True whenever no exception
        ' is thrown; insertion errors propagate.
        Dim sbDescEvento As New System.Text.StringBuilder

        Try
            Dim evento As Repositorio.EventosInfo

            Select Case _OrigemExclusao
                Case EnOrigemExclusao.Desktop
                    sbDescEvento.Append("Medição excluída pelo DESKTOP.")
                Case EnOrigemExclusao.API
                    sbDescEvento.Append("Medição excluída pela API.")
                Case EnOrigemExclusao.WEB
                    sbDescEvento.Append("Medição excluída pela WEB.")
            End Select

            evento = New Repositorio.EventosInfo
            With evento
                .Chave_ev = CStr(codEmpresa) & "-CONT:" & CStr(codContrato) & "-MEDICAO:" & CStr(codMedicao)
                .Objeto_ev = "Medição"
                .Data_ev = Now().Date
                ' The current time is formatted as HH:mm:ss and parsed back, so the stored time
                ' has no fractions of a second.
                .Hora_ev = CDate(DateTime.Now.ToString("HH:mm:ss"))
                .Evento_ev = "Exclusão"
                .Usuario_ev = usuario
                .Origem_ev = String.Format("Medição {0}", _OrigemExclusao.ToString)
                .Descricao_ev = sbDescEvento.ToString
            End With

            Dim _geEventos As New GerEventos
            _geEventos.InserirEventos(evento)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Status_aec to 1 and clears CodMed_aec on every execution-tracking row of the contract
    ''' that points at this measurement. Succeeds whenever the statement does not throw.
    ''' </summary>
    Private Function AlterarAcompExecContrato(ByVal codEmpresa As Integer, ByVal codContrato As Integer, ByVal codMedicao As Integer) As Comp.ResultadoExecucao
        Dim _AcompExecContrato As New Repositorio.AcompExecContrato
        Dim resultado As New Comp.ResultadoExecucao
        Try
            Dim strSql As String = String.Format("UPDATE AcompExecContrato SET Status_aec = 1, CodMed_aec = NULL
                    WHERE Empresa_aec = {0}
                    AND Contrato_aec = {1}
                    AND CodMed_aec = {2} ", codEmpresa, codContrato, codMedicao)
            _AcompExecContrato.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)


            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExcluirItensMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Comp.ResultadoExecucao
        ' Deletes all items of the measurement. ExcluirDadosMedicao calls this after the advance
        ' and discount rows, and before recalculating contract item balances.
        Dim _ItensMedicao As New Repositorio.ItensMedicao
        Dim resultado As New Comp.ResultadoExecucao
        Try
            _ItensMedicao.Where.Empresa_Item.Value = codEmpresa
            _ItensMedicao.Where.Contrato_Item.Value = codContrato
            _ItensMedicao.Where.CodMed_Item.Value = codMedicao
            _ItensMedicao.Query.DeleteFromQuery("AND")

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExcluirDescMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Comp.ResultadoExecucao
        ' Deletes every discount row of the measurement whatever its type, including discounts
        ' generated from excess.
        Dim _DescMedicao As New Repositorio.DescMedicao
        Dim resultado As Comp.ResultadoExecucao


        resultado = New Comp.ResultadoExecucao
        Try
            _DescMedicao.Where.Empresa_DescM.Value = codEmpresa
            _DescMedicao.Where.Contrato_DescM.Value = codContrato
            _DescMedicao.Where.CodMed_DescM.Value = codMedicao
            _DescMedicao.Query.DeleteFromQuery("AND")

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes a single discount row identified by the info object. It is marked not visible to
    ''' COM, so only .NET callers can reach it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ExcluirDescMedicao(infoDescontoMedicao As DescMedicaoInfo) As Comp.ResultadoExecucao
        Dim _DescMedicao As New Repositorio.DescMedicao
        Dim resultado As New Comp.ResultadoExecucao

        Try
            _DescMedicao.Delete(infoDescontoMedicao)
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExcluirAdContSiMed(codEmpresa As Integer, codObra As String, codContrato As Integer, codMedicao As Integer) As Comp.ResultadoExecucao
        ' Deletes the per-item advance rows of the measurement. Unlike the other deletes it also
        ' filters on the work code, so codObra must be filled; ExcluirDadosMedicao takes it from
        ' the contract when the caller passes none.
        Dim _AdContSiMed As New Repositorio.AdContSiMed
        Dim resultado As New Comp.ResultadoExecucao

        Try
            _AdContSiMed.Where.Empresa_AdSiMed.Value = codEmpresa
            _AdContSiMed.Where.Obra_AdSiMed.Value = codObra
            _AdContSiMed.Where.Contrato_AdSiMed.Value = codContrato
            _AdContSiMed.Where.CodMed_AdSiMed.Value = codMedicao
            _AdContSiMed.Query.DeleteFromQuery("AND")

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExcluirVincAdiantMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Comp.ResultadoExecucao
        ' Deletes the links between advances and this measurement.
        Dim _VincAdiantMedicao As New Repositorio.VincAdiantMedicao
        Dim resultado As New Comp.ResultadoExecucao

        Try
            _VincAdiantMedicao.Where.Empresa_AdMed.Value = codEmpresa
            _VincAdiantMedicao.Where.Contrato_AdMed.Value = codContrato
            _VincAdiantMedicao.Where.CodMed_AdMed.Value = codMedicao
            _VincAdiantMedicao.Query.DeleteFromQuery("AND")

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExcluirAcresDescMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) _
            As Comp.ResultadoExecucao
        ' Deletes the additions and discounts recorded against the measurement.
        Dim _AcresDescMedicao As New Repositorio.AcresDescMedicao
        Dim resultado As New Comp.ResultadoExecucao
        Try
            _AcresDescMedicao.Where.Empresa_Acd.Value = codEmpresa
            _AcresDescMedicao.Where.Contrato_Acd.Value = codContrato
            _AcresDescMedicao.Where.CodMed_Acd.Value = codMedicao
            _AcresDescMedicao.Query.DeleteFromQuery("AND")

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "AdiantamentoContrato - Validações"

    ''' <summary>
    ''' True when any advance link of the contract records this measurement in CodMedOrigem_AdMed.
    ''' The query reads VincAdiantMedicao, and only the row count matters.
    ''' </summary>
    Private Function VerificarSeAdiantamentoPossuiExcedenteUtilizado(empresa As Short, contrato As Integer, medicao As Integer) As Boolean
        Dim strSQlString As String = String.Empty
        Dim _adContSiMed As New Repositorio.AdContSiMed

        Try
            strSQlString = String.Format("SELECT * 
                    FROM VincAdiantMedicao AS vam
                    WHERE vam.Empresa_AdMed = {0}
                    AND vam.Contrato_AdMed = {1} 
                    AND vam.CodMedOrigem_AdMed = {2}", empresa, contrato, medicao)
            _adContSiMed.loadDefaultView(strSQlString)

            Return _adContSiMed.RowCount <> 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails with a message naming the measurement when excess generated from it is already in use.
    ''' Sucesso is true exactly when no message was set.
    ''' </summary>
    Private Function ValidarSePodeExcluirAdiantamentosDaMedicao(empresa As Short, contrato As Integer, medicao As Integer) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao

        Try
            If VerificarSeAdiantamentoPossuiExcedenteUtilizado(empresa, contrato, medicao) Then
                result.Mensagem = String.Format("Não é possível excluir os adiantamentos vinculados à medição {0}, pois existem valores excedentes que foram gerados a partir destes que já foram utilizados em outras medições, verifique.", medicao)
            End If
            result.Sucesso = (result.Mensagem.Trim() = "")

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same check, but the message names the advance the user tried to remove. The advance
    ''' number is not part of the query, so the outcome depends only on the measurement.
    ''' </summary>
    Public Function ValidarSePodeExcluirAdiantamento(empresa As Short, contrato As Integer, medicao As Integer, numeroAdiantamento As Integer) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao

        Try
            If VerificarSeAdiantamentoPossuiExcedenteUtilizado(empresa, contrato, medicao) Then
                result.Mensagem = String.Format("O adiantamento de código {0} não poderá ser excluído dessa medição, pois a partir desta foram gerados valores excedentes que já foram utilizados em outras medições, verifique.", numeroAdiantamento)
            End If
            result.Sucesso = (result.Mensagem.Trim() = "")

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the summed excess of one contract item in one measurement, or 0 when no row comes
    ''' back. The aggregate query with ISNULL(SUM(...), 0) normally produces one row holding 0 when
    ''' nothing matches.
    ''' </summary>
    Public Function BuscarValorExcedenteItemMedicao(empresa As Short, contrato As Integer, medicao As Integer, item As Integer) As Double
        Dim adscMedicao As New Repositorio.AdContSiMed
        Dim valorExcedente As Double

        Try
            adscMedicao = ConsultarValorExcedenteitemMedicao(empresa, contrato, medicao, item)

            If adscMedicao.RowCount > 0 Then
                valorExcedente = adscMedicao.GetColumn("ValorExcedente")
            End If

            Return valorExcedente
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ConsultarValorExcedenteitemMedicao(empresa As Short, contrato As Integer, medicao As Integer, item As Integer) As Repositorio.AdContSiMed
        Dim sql As New StringBuilder
        Dim adContSiMed As New Repositorio.AdContSiMed
        Try
            ' Matches AdContSiMed to the contract item through ItensContSi, using planning
            ' contract, product, planning item, service, input, work, contract item and contract,
            ' then sums ValorExcedente_AdSiMed for the measurement. The format arguments give item
            ' before medicao to fill {2} and {3}.
            sql.AppendLine(String.Format("SELECT ISNULL(SUM(ValorExcedente_adsimed), 0) AS ValorExcedente 
                            FROM itensContrato
                            INNER JOIN ItensContSi 
                                ON ItensContSi.Empresa_ItSi = itensContrato.Empresa_itens
                                AND ItensContSi.Contrato_ItSi = itensContrato.Contrato_itens
                                AND ItensContSi.Item_ItSi = itensContrato.Item_itens
                            INNER JOIN AdContSiMed 
                                ON AdContSiMed.Empresa_AdSiMed = ItensContSi.Empresa_ItSi 
                                AND AdContSiMed.ContratoPl_AdSiMed = ItensContSi.ContratoPl_ItSi 
                                AND AdContSiMed.Prod_AdSiMed = ItensContSi.Produto_ItSi 
                                AND AdContSiMed.ItemPl_AdSiMed = ItensContSi.ItemPl_ItSi 
                                AND AdContSiMed.Comp_AdSiMed = ItensContSi.Serv_ItSi 
                                AND AdContSiMed.InsumoPl_AdSiMed = ItensContSi.Ins_ItSi 
                                AND AdContSiMed.Obra_AdSiMed = ItensContSi.Obra_ItSi 
                                AND AdContSiMed.ItemContrato_AdSiMed = ItensContSi.Item_ItSi 
                                AND AdContSiMed.Contrato_AdSiMed = ItensContSi.Contrato_ItSi 
                            WHERE itensContrato.Empresa_itens = {0} AND itensContrato.Contrato_itens = {1} AND itensContrato.Item_itens = {2} AND AdContSiMed.CodMed_AdSiMed = {3}", empresa, contrato, item, medicao))
            adContSiMed.loadDefaultView(sql.ToString())

            Return adContSiMed
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' When the general setting wbloqmedipagafornecdesc is SIM (compared upper-cased, default
    ''' "Não"), the supplier must either have no quality record for the company or have
    ''' Fornecedor_pes, Audi_pes and QualiFor_pes all equal to 1. Otherwise, or when the person does
    ''' not exist, the result fails with a message. With the setting off the result is always
    ''' successful.
    ''' </summary>
    Public Function BloquearPagamentoFornecedorDesqualificadoComMensagem(empresa As Integer, codFornecedor As Integer) As Comp.ResultadoExecucao
        Dim strSql As String = String.Empty
        Dim sqlcliente As New UAUADODB.RecordsetClass
        Dim _objBusinessEntity As New SqlClientEntity
        Dim resultado As New Comp.ResultadoExecucao


        Try
            Using _gerConfig As New GerConfiguracoesUAU
                resultado.Sucesso = True
                If _gerConfig.ConsultarConfigGerais("ConfGeral", "wbloqmedipagafornecdesc", "Não").ToUpper = "SIM" Then
                    strSql = String.Format("SELECT Desc_Emp, Emp_pes, Fornecedor_pes, Audi_pes, Pessoas.nome_pes, Fornecedor_pes, Audi_pes, QualiFor_pes
                            FROM Pessoas
                            LEFT JOIN PesSGQ 
                            ON PesSGQ.Emp_pes = {0}
                            AND Pessoas.cod_pes = PesSGQ.CodPessoas_pes
                            LEFT JOIN Empresas 
                            ON Empresas.Codigo_Emp = PesSGQ.Emp_pes   
                            WHERE
                            Pessoas.cod_pes = {1}
                            AND (PesSGQ.CodPessoas_pes IS NULL OR (Fornecedor_pes = 1 AND Audi_pes = 1 AND QualiFor_pes = 1))", empresa, codFornecedor)

                    ' Zero rows means either the person does not exist or the person has a quality
                    ' record for this company that is not fully qualified.
                    If _objBusinessEntity.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc).RecordCount = 0 Then
                        resultado.Sucesso = False
                        resultado.Mensagem = String.Format("Não será possível vincular o fornecedor {0}, pois existe configuração para bloquear medições e solicitações de pagamentos de medições para fornecedores desqualificados.", codFornecedor)
                    End If
                End If

                Return resultado
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

    ''' <summary>
    ''' For each advance link of the contract and work, compares Valor_AdMed with the sum of its
    ''' AdContSiMed values and, when they differ, overwrites Valor_AdMed with that sum. Example: a
    ''' link of 1,000.00 with per-item values of 400.00 and 500.00 becomes 900.00. Links whose sum
    ''' is 0 stay untouched because of the final WHERE.
    ''' </summary>
    Public Sub AjustarVincAdiantMedComSiAdiantamento(empresa As Integer, obra As String, contrato As Integer)
        Try
            Dim adContSiMed As New Repositorio.AdContSiMed

            ' The work code has its single quotes doubled before being embedded in the string
            ' literal.
            Dim strSql As String = String.Format("  UPDATE VincAdiantMedicao
                                       SET Valor_AdMed = Valor_AdSiMed
                                    FROM VincAdiantMedicao
                                  INNER JOIN(SELECT Empresa_AdMed,
		   	                                    ac.Obra_AdCont,
				                                    Contrato_AdMed,
				                                    NumAdiant_AdMed,
				                                    CodMed_AdMed,
				                                    Valor_AdMed,
				                                    SUM(ISNULL(AdContSiMed.Valor_AdSiMed,0)) AS Valor_AdSiMed 
	                                    FROM VincAdiantMedicao  
		                                    INNER JOIN AdContSiMed
				                                  ON  NumAdiant_AdMed = AdContSiMed.NumAdiantVinc_AdSiMed
				                                  AND CodMed_AdMed = AdContSiMed.CodMed_AdSiMed
				                                  AND Contrato_AdMed = AdContSiMed.Contrato_AdSiMed
				                                  AND Empresa_AdMed = AdContSiMed.Empresa_AdSiMed
		                                    INNER JOIN AdiantamentoContrato  AS ac
				                                  ON  Empresa_AdMed = ac.Empresa_AdCont
				                                  AND Contrato_AdMed = ac.Contrato_AdCont
				                                  AND NumAdiant_AdMed = ac.Num_AdCont
	                                    WHERE ac.Empresa_AdCont = {0}
		                                      AND ac.Contrato_AdCont = {1}
		                                      AND ac.Obra_AdCont = '{2}'
		                                    GROUP BY
		                                    Empresa_AdMed,
		                                    ac.Obra_AdCont,
		                                    Contrato_AdMed,
		                                    NumAdiant_AdMed,
		                                    CodMed_AdMed,
		                                    Valor_AdMed
		                                    HAVING SUM(ISNULL(AdContSiMed.Valor_AdSiMed,0)) <> Valor_AdMed ) AS Tabela
		                                    ON  Tabela.Empresa_AdMed = VincAdiantMedicao.Empresa_AdMed
		                                    AND Tabela.Contrato_AdMed = VincAdiantMedicao.Contrato_AdMed
		                                    AND Tabela.NumAdiant_AdMed = VincAdiantMedicao.NumAdiant_AdMed
		                                    AND Tabela.CodMed_AdMed = VincAdiantMedicao.CodMed_AdMed 
                                           WHERE Valor_AdSiMed > 0 ", empresa, contrato, Replace(obra, "'", "''"))

            adContSiMed.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Lists the measurement's approvals with department, role and justification texts. Contract
    ''' and measurement arrive as text and go through CInt, so non-numeric text throws.
    ''' </summary>
    Public Function ConsultaAprovacaoMedicao(empresa As Integer, contrato As String, medicao As String) As AprovacaoMedicao
        Dim apm As New Repositorio.AprovacaoMedicao
        Dim strSql As New StringBuilder

        Try

            strSql.AppendLine("Select UsrAprov_apmed, DataAprov_apmed, CodDep_apmed, CodCargo_apmed, NumJusAprov_apmed, Num_apmed, departamentos.Descr_cad As Departamento, cargos.Descr_cad As Cargo, ")
            ' Sequencia numbers the approvals 1, 2, 3 and so on in Num_apmed order.
            strSql.AppendLine("(ROW_NUMBER() OVER(ORDER BY Num_apmed)) As Sequencia, ")
            ' SQL Server style 103 formats the date as dd/mm/yyyy, and style 108 formats the time
            ' as hh:mi:ss.
            strSql.AppendLine("CONVERT(VARCHAR, DataAprov_apmed, 103) As Data, CONVERT(VARCHAR, DataAprov_apmed, 108) As Hora, Descricao_jp As Justificativa, ")
            strSql.AppendLine("CodDep_apmed + ' - ' + departamentos.Descr_cad AS DescDepartamento, CodCargo_apmed + ' - ' + cargos.Descr_cad AS DescCargo ")
            strSql.AppendLine("FROM AprovacaoMedicao")
            strSql.AppendLine("LEFT JOIN Departamentos")
            strSql.AppendLine("ON  AprovacaoMedicao.CodDep_apmed = Departamentos.Cod_cad")
            strSql.AppendLine("LEFT JOIN Cargos")
            strSql.AppendLine("ON  AprovacaoMedicao.CodCargo_apmed = Cargos.Cod_cad")
            strSql.AppendLine("LEFT JOIN JustificativaAprovacao")
            strSql.AppendLine("ON  AprovacaoMedicao.NumJusAprov_apmed = JustificativaAprovacao.Num_JusAp")
            strSql.AppendLine("LEFT JOIN JustificativasPadrao ")
            strSql.AppendLine("ON JustificativasPadrao.Num_jp = JustificativaAprovacao.NumJustificativaPadrao_JusAp")
            strSql.AppendLine(String.Format("WHERE AprovacaoMedicao.Empresa_apmed = {0}", empresa))
            strSql.AppendLine(String.Format("And AprovacaoMedicao.CodCont_apmed = {0}", CInt(contrato)))
            strSql.AppendLine(String.Format("And AprovacaoMedicao.CodMed_apmed = {0}", CInt(medicao)))
            apm.loadDefaultView(strSql.ToString)
            Return apm

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Método auxiliar de processos que alteram o status de ultimamed"

    ''' <summary>
    ''' Makes sure the contract has a measurement flagged Ultima_med. When none is flagged, the one
    ''' with the highest Cod_med gets the flag; when one is already flagged, nothing changes.
    ''' RemoverStatusUltimaMedicaoContrato performs the opposite step.
    ''' </summary>
    Public Sub AlteraMedicaoParaUltimaMedicao(empresa As Short, contrato As Integer)
        Dim _objMedicao As New Repositorio.Medicoes
        Dim objInfoMedicao As New Repositorio.MedicoesInfo
        Try
            _objMedicao = ConsultarMedicaoComStatusUltimaMedicao(empresa, contrato)

            If _objMedicao.RowCount = 0 Then
                _objMedicao = ConsultarUltimaMedicaoGeradaContrato(empresa, contrato)

                If _objMedicao.RowCount <> 0 Then
                    ' The info object is read from the current row, its flag is set, and it is
                    ' written back through Alter.
                    objInfoMedicao = CType(_objMedicao, Repositorio._Medicoes).GetInfoData
                    objInfoMedicao.Ultima_med = 1

                    CType(_objMedicao, Repositorio._Medicoes).Alter(objInfoMedicao)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears Ultima_med on the flagged measurement. Only the row at the cursor is altered, so if
    ''' several rows carried the flag, only the first one loaded loses it.
    ''' </summary>
    Public Sub RemoverStatusUltimaMedicaoContrato(empresa As Short, contrato As Integer)
        Dim _objMedicao As New Repositorio.Medicoes
        Dim objInfoMedicao As New Repositorio.MedicoesInfo
        Try
            _objMedicao = ConsultarMedicaoComStatusUltimaMedicao(empresa, contrato)

            If _objMedicao.RowCount <> 0 Then
                objInfoMedicao = CType(_objMedicao, Repositorio._Medicoes).GetInfoData
                objInfoMedicao.Ultima_med = 0

                CType(_objMedicao, Repositorio._Medicoes).Alter(objInfoMedicao)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function ConsultarMedicaoComStatusUltimaMedicao(empresa As Short, contrato As Integer) As Repositorio.Medicoes
        Try
            Dim myMedicaoBE As New Repositorio.Medicoes
            myMedicaoBE.loadDefaultView(String.Format("SELECT *
                                    FROM Medicoes
                                   WHERE Empresa_med = {0} 
                                     AND Contrato_med = {1} 
                                     AND Ultima_med = 1 ", empresa, contrato))
            Return myMedicaoBE
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The window MAX over the contract returns the highest measurement code, and the outer filter
    ''' keeps only that row. For codes 1, 2 and 5 it returns measurement 5.
    ''' </summary>
    Private Function ConsultarUltimaMedicaoGeradaContrato(empresa As Short, contrato As Integer) As Repositorio.Medicoes
        Try
            Dim myMedicaoBE As New Repositorio.Medicoes
            myMedicaoBE.loadDefaultView(String.Format("SELECT *
                                    FROM   (
                                               SELECT M.*,
                                                      MAX(cod_med) OVER(PARTITION BY Empresa_med, m.Contrato_med) AS UltimaMedicao
                                               FROM   Medicoes AS m
                                               WHERE  m.Empresa_med = {0}
                                                      AND m.Contrato_med = {1}
                                           ) AS Medicao
                                    WHERE  Medicao.Cod_med = Medicao.UltimaMedicao", empresa, contrato))
            Return myMedicaoBE
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Adds two sums of quantity times unit price for the contract. The first covers items of
    ''' measurements with Status_med 3, limited to contract items with TipoServMat_Itens 0; the
    ''' second covers all items of measurements with Status_med 2. For example, 1,000.00 from the
    ''' first query and 500.00 from the second give 1,500.00.
    ''' </summary>
    Public Function BuscarTotalMedidoContrato(Empresa As Integer, Contrato As Integer) As Double
        Try
            Dim ObjItensMedicao As New Repositorio.ItensMedicao
            With ObjItensMedicao
                .Query.AddResultColumn("Empresa_Item")
                .Query.AddResultColumn("Contrato_Item")
                .Query.AddResultExpression("COALESCE(SUM(ItensMedicao.Qtde_Item * ItensMedicao.PrecoUnit_Item),0)", "TotalMedido")
                .Joins.Add("ItensContrato", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensContrato").Empresa_Item.JoinColumn = "Empresa_itens"
                .Joins("ItensContrato").Contrato_Item.JoinColumn = "Contrato_itens"
                .Joins("ItensContrato").Ins_Item.JoinColumn = "Serv_itens"
                .Joins("ItensContrato").ItensCont_Item.JoinColumn = "Item_itens"
                .Joins.Add("Medicoes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Medicoes").Empresa_Item.JoinColumn = "Empresa_med"
                .Joins("Medicoes").Contrato_Item.JoinColumn = "Contrato_med"
                .Joins("Medicoes").CodMed_Item.JoinColumn = "Cod_med"
                .Where.Empresa_Item.Value = Empresa
                .Where.Contrato_Item.Value = Contrato
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Status_med", SqlDbType.Int, WhereParameter.Operand.Igual, 3)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "TipoServMat_Itens", SqlDbType.Int, WhereParameter.Operand.Igual, 0)
                .Query.AddGroupBy("Empresa_Item")
                .Query.AddGroupBy("Contrato_Item")
                .Query.Load("AND")
            End With
            Dim mDouble As Double = 0
            ' EOF means no measurement in that status, so its part of the total stays 0.
            If Not ObjItensMedicao.DefaultView.EOF Then
                mDouble = ObjItensMedicao.DefaultView.Fields("TotalMedido").Value
            End If

            ' A fresh entity is created because the first one still carries the joins and filters
            ' of the first query.
            ObjItensMedicao = New Repositorio.ItensMedicao
            With ObjItensMedicao
                .Query.AddResultColumn("Empresa_Item")
                .Query.AddResultColumn("Contrato_Item")
                .Query.AddResultExpression("COALESCE(SUM(ItensMedicao.Qtde_Item * ItensMedicao.PrecoUnit_Item),0)", "TotalMedido")
                .Joins.Add("Medicoes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Medicoes").Empresa_Item.JoinColumn = "Empresa_med"
                .Joins("Medicoes").Contrato_Item.JoinColumn = "Contrato_med"
                .Joins("Medicoes").CodMed_Item.JoinColumn = "Cod_med"
                .Where.Empresa_Item.Value = Empresa
                .Where.Contrato_Item.Value = Contrato
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Status_med", SqlDbType.Int, WhereParameter.Operand.Igual, 2)
                .Query.AddGroupBy("Empresa_Item")
                .Query.AddGroupBy("Contrato_Item")
                .Query.Load("AND")
            End With
            If Not ObjItensMedicao.DefaultView.EOF Then
                mDouble += ObjItensMedicao.DefaultView.Fields("TotalMedido").Value
            End If
            Return mDouble
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' True when the link between this advance and this measurement records an origin measurement,
    ''' which is the same column VerificarSeAdiantamentoPossuiExcedenteUtilizado checks.
    ''' </summary>
    Public Function VerificarSeAdiantamentoEOriginadoDeExcedente(empresa As Short, contrato As Integer, medicao As Integer, numeroAdiantamento As Integer) As Boolean
        Dim strSQlString As String = String.Empty
        Dim _adContSiMed As New Repositorio.VincAdiantMedicao

        Try
            strSQlString = String.Format("SELECT * 
                    FROM VincAdiantMedicao AS vam
                    WHERE vam.Empresa_AdMed = {0}
                    AND vam.Contrato_AdMed = {1} 
                    AND vam.CodMed_AdMed = {2}
                    AND vam.NumAdiant_AdMed = {3}
                    AND vam.CodMedOrigem_AdMed IS NOT NULL", empresa, contrato, medicao, numeroAdiantamento)
            _adContSiMed.loadDefaultView(strSQlString)

            Return _adContSiMed.RowCount <> 0
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "VALIDAR ITEM DE MEDIÇÃO VS SALDOITEMMEDICAO"
    ''' <summary>
    ''' Creates discount rows that consume excess generated by earlier measurements. The query
    ''' computes the measurement's net total and, for each earlier origin measurement, the excess it
    ''' generated minus the excess discounts already taken from it. Each row offers the smaller of
    ''' the two, and only positive rows come back. The loop then spends the net total across those
    ''' rows in order, inserting one marked discount per row until the amount is used up.
    ''' </summary>
    Public Function ValidarSaldoItemMedicaoComValorMedido(empresa As Short, contrato As Integer, medicao As Integer) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao
        Dim strSql As String = String.Empty
        Dim _objSqlClient As New SqlClientEntity
        Dim rst As New Recordset
        Dim descMedicao As DescMedicaoInfo
        Dim _geDescMedicao As New Repositorio.DescMedicao

        Dim totalMedicaoStr As String = String.Empty
        Dim totalDistribuido As Double

        Try
            ' totalMedicao is Valor_med + Acres_med + ValorExcedente_med − Desc_med − the
            ' measurement's discounts of a type other than 2. Generated excess counts AdContSiMed
            ' rows of earlier measurements only (CodMed_AdSiMed < current). Used excess counts
            ' discounts up to this measurement with CalcDesc 1, type 1, that origin and the marker
            ' text.
            strSql = String.Format("SELECT CASE WHEN totalMedicao >= saldoDeExcedenteParaGerarDesconto THEN saldoDeExcedenteParaGerarDesconto ELSE totalMedicao END totalExcedenteParaGerarDesconto, CodMedOrigem, totalMedicao
                    FROM (
	                    SELECT (((Valor_med + ISNULL(Acres_med, 0) + ISNULL(ValorExcedente_med, 0)) - ISNULL(Desc_med, 0)) - VlrDesc) AS totalMedicao, ExcedenteMedicao.saldoDeExcedenteParaGerarDesconto, CodMedOrigem
	                    FROM Medicoes
	                    OUTER APPLY (SELECT ISNULL(SUM(valor_descm), 0) VlrDesc
			                     FROM DescMedicao
			                     WHERE DescMedicao.empresa_descm = Medicoes.Empresa_med
			                     AND DescMedicao.contrato_descm = Medicoes.Contrato_med
			                     AND DescMedicao.codmed_descm = Medicoes.Cod_med
			                     AND ISNULL(DescMedicao.tipo_descm, 0) <> 2) DescMedicao
	                    OUTER APPLY (SELECT (ValorExcedenteGerado - ValorDescOrigExcedente) saldoDeExcedenteParaGerarDesconto, CodMedOrigem
					                    FROM (
						                    SELECT SUM(ISNULL(DescMedicao.Valor_DescM, 0)) ValorDescOrigExcedente, SUM(ISNULL(AdContSiMed.ValorExcedente_AdSiMed, 0)) ValorExcedenteGerado, CodMedOrigem
						                    FROM Medicoes AS m
						                    OUTER APPLY (SELECT SUM(ISNULL(acsm.ValorExcedente_AdSiMed, 0)) ValorExcedente_AdSiMed , CodMed_AdSiMed AS CodMedOrigem
									                     FROM AdContSiMed AS acsm
									                     WHERE acsm.Empresa_AdSiMed = m.Empresa_med
									                     AND acsm.Contrato_AdSiMed = m.Contrato_med
									                     AND acsm.CodMed_AdSiMed < m.Cod_med
                                                GROUP BY CodMed_AdSiMed ) AdContSiMed
                                            OUTER APPLY (SELECT SUM(ISNULL(dm.Valor_DescM, 0)) Valor_DescM
									                     FROM DescMedicao AS dm WITH(nolock)
									                     WHERE dm.Empresa_DescM = m.Empresa_med
									                     AND dm.Contrato_DescM = m.Contrato_med
                                                         AND dm.CodMed_DescM <= m.Cod_med
									                     AND dm.CalcDesc_DescM = 1 
									                     AND dm.Tipo_DescM = 1
									                     AND dm.CodMedOrigem_DescM = CodMedOrigem
									                     AND UPPER(dm.Obs_DescM) LIKE UPPER('%{0}%')) DescMedicao
						                    WHERE m.Empresa_med = Medicoes.Empresa_med
						                    AND m.Contrato_med = Medicoes.Contrato_med
                                            AND m.Cod_med = Medicoes.Cod_med
                                        GROUP BY CodMedOrigem
					                    ) ExcedenteMedicao
				                    ) ExcedenteMedicao
	                    WHERE Medicoes.Empresa_med = {1}
	                    AND Medicoes.Contrato_med = {2}
                        AND Medicoes.Cod_med = {3}
                    ) Medicoes
                    WHERE CASE WHEN totalMedicao >= saldoDeExcedenteParaGerarDesconto THEN saldoDeExcedenteParaGerarDesconto ELSE totalMedicao END > 0", _obsDescontoGeradoPorExcedente, empresa, contrato, medicao)

            rst = _objSqlClient.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            If rst.RecordCount > 0 Then
                ' The net total is the same on every row, so it is read once from the first row,
                ' rounded to two decimals, and used as the amount still to distribute.
                totalDistribuido = CDec(Comp.MetodosGerais.ArredN(CType(rst.Fields("totalMedicao").Value, Double), 2))
            End If

            Do Until rst.EOF
                descMedicao = New Repositorio.DescMedicaoInfo

                descMedicao.Empresa_DescM = empresa
                descMedicao.Contrato_DescM = contrato
                descMedicao.CodMed_DescM = medicao
                descMedicao.CodMedOrigem_DescM = CType(rst.Fields("CodMedOrigem").Value, Integer)
                ' The next number is asked for on every pass, after the previous insert, so
                ' consecutive discounts are numbered in sequence; a measurement with three
                ' discounts already gets 4, 5, 6.
                descMedicao.NumDescMed_DescM = RetornarProximoNumeroDescMedicao(empresa, contrato, medicao)

                ' Worked example: net total 1,000.00, with rows offering 600.00 (origin 3) and
                ' 700.00 (origin 5). First pass: 1,000 is above 600, so a 600.00 discount is
                ' written and 400.00 remains. Second pass: 400 is not above 700, so the discount
                ' is 400.00, the remainder becomes 0 and the loop exits.
                If totalDistribuido > CDec(Comp.MetodosGerais.ArredN(CType(rst.Fields("totalExcedenteParaGerarDesconto").Value, Double), 2)) Then
                    descMedicao.Valor_DescM = CDec(rst.Fields("totalExcedenteParaGerarDesconto").Value)
                    totalDistribuido = CDec(totalDistribuido) - CDec(Comp.MetodosGerais.ArredN(CType(rst.Fields("totalExcedenteParaGerarDesconto").Value, Double), 2))
                Else
                    descMedicao.Valor_DescM = totalDistribuido
                    totalDistribuido = 0
                End If

                ' CalcDesc 1, Tipo 1 and the marker text are the three values the query filters on
                ' when computing used excess, so this discount lowers the excess available to
                ' later measurements.
                descMedicao.Obs_DescM = _obsDescontoGeradoPorExcedente
                descMedicao.CalcDesc_DescM = 1
                descMedicao.Tipo_DescM = 1

                _geDescMedicao.Insert(descMedicao)

                If totalDistribuido = 0 Then
                    Exit Do
                End If

                rst.MoveNext()
            Loop

            ' No path sets a message, so the result is successful unless an exception was thrown.
            result.Sucesso = (result.Mensagem.Trim() = "")

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns MAX + 1 of the measurement's discount numbers, or 1 when it has none. The 0 default
    ''' is returned only if the recordset comes back empty.
    ''' </summary>
    Private Function RetornarProximoNumeroDescMedicao(empresa As Short, contrato As Integer, medicao As Integer) As Integer
        Dim strSql As String = String.Empty
        Dim rst As New Recordset
        Dim _objSqlClient As New SqlClientEntity
        Dim proxNumero As Integer

        Try
            strSql = String.Format("SELECT ISNULL(MAX(NumDescMed_DescM), 0) + 1 numeroDesconto FROM DescMedicao WHERE Empresa_DescM = {0} And Contrato_DescM = {1} And CodMed_DescM = {2}", empresa, contrato, medicao)
            rst = _objSqlClient.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            If Not rst.EOF Then
                proxNumero = CType(rst.Fields("numeroDesconto").Value, Integer)
            End If

            Return proxNumero
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when the measurement has an advance link with an origin measurement, that is, when it
    ''' consumed excess. The join to Medicoes also requires the measurement row to exist.
    ''' </summary>
    Public Function VerificarSeMedicaoUtilizouExcedente(empresa As Short, contrato As Integer, medicao As Integer) As Boolean
        Dim strSQlString As String = String.Empty
        Dim _adContSiMed As New Repositorio.VincAdiantMedicao

        Try
            strSQlString = String.Format("SELECT vam.* 
                    FROM medicoes 
                    INNER JOIN VincAdiantMedicao AS vam
                    ON vam.Contrato_AdMed = medicoes.Contrato_med 
                    AND vam.Empresa_AdMed = medicoes.Empresa_med 
                    AND vam.CodMed_AdMed = medicoes.Cod_med
                    WHERE vam.Empresa_AdMed = {0}
                    AND vam.Contrato_AdMed = {1} 
                    AND vam.CodMed_AdMed = {2}
                    AND vam.CodMedOrigem_AdMed IS NOT NULL", empresa, contrato, medicao)
            _adContSiMed.loadDefaultView(strSQlString)

            Return _adContSiMed.RowCount <> 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums discounts of type 0 only. The outer ISNULL around the scalar subquery produces one row
    ''' holding 0 when there are none, so GetColumn always finds a value.
    ''' </summary>
    Public Function ConsultarTotalDescontosNormaisMedicao(empresa As Short, contrato As Integer, medicao As Short) As Double
        Dim _descMedicao As New Repositorio.DescMedicao
        Dim strSql As New StringBuilder

        Try
            strSql.Append(String.Format(" SELECT ISNULL((SELECT sum(Valor_DescM) AS Desconto
                            FROM DescMedicao 
                           WHERE Empresa_DescM = {0}
                             AND Contrato_DescM = {1} 
                             AND CodMed_DescM = {2}
                             AND Tipo_DescM = 0),0) DescontoNormal", empresa, contrato, medicao))

            _descMedicao.loadDefaultView(strSql.ToString())


            Return CType(_descMedicao.GetColumn("DescontoNormal"), Double)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the discounts of type 0 or 1, with a NULL type counted as 0. Each row carries its
    ''' calculation mode and value (NULL read as 0), ordered by discount number.
    ''' </summary>
    Public Function ConsultarDescontosNormaisMedicao(empresa As Short, contrato As Integer, medicao As Integer) As Repositorio.DescMedicao
        Dim _descMedicao As New Repositorio.DescMedicao
        Dim strSql As New StringBuilder

        Try
            strSql.Append(String.Format(" SELECT CalcDesc_DescM, ISNULL(Valor_DescM, 0) AS VlrDesM  
                            FROM DescMedicao
                           WHERE Empresa_DescM = {0} 
                             AND Contrato_DescM = {1}
                             AND CodMed_DescM = {2}
                             AND ISNULL(Tipo_DescM, 0) IN (0, 1) ORDER BY NumDescMed_DescM ", empresa, contrato, medicao))

            _descMedicao.loadDefaultView(strSql.ToString())


            Return _descMedicao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums quantity times unit price over the measurement's items. For items 2 × 50.00 and 3 ×
    ''' 10.00 it returns 130.00, and it returns 0 when there are no items.
    ''' </summary>
    Public Function BuscarTotalMedicao(Empresa As Integer, Contrato As Integer, Medicao As Integer) As Double
        Try
            Dim ObjItensMedicao As New Repositorio.ItensMedicao
            With ObjItensMedicao
                .Query.AddResultColumn("Empresa_Item")
                .Query.AddResultColumn("Contrato_Item")
                .Query.AddResultColumn("CodMed_Item")
                .Query.AddResultExpression("COALESCE(SUM(ItensMedicao.Qtde_Item * ItensMedicao.PrecoUnit_Item),0)", "TotalMedido")
                .Where.Empresa_Item.Value = Empresa
                .Where.Contrato_Item.Value = Contrato
                .Where.CodMed_Item.Value = Medicao
                .Query.AddGroupBy("Empresa_Item")
                .Query.AddGroupBy("Contrato_Item")
                .Query.AddGroupBy("CodMed_Item")
                .Query.Load("AND")
            End With
            If Not ObjItensMedicao.DefaultView.EOF Then
                Return ObjItensMedicao.DefaultView.Fields("TotalMedido").Value
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' For each queued AdContSi number, finds every distinct company, contract and measurement with
    ''' per-item advance rows for it, and recalculates excess for each through
    ''' GravarExcedenteItensMedicao. A measurement reached through two keys is recalculated twice.
    ''' AddChaveAdContSI must have been called first on the same instance.
    ''' </summary>
    Public Sub AtualizarExcedenteItensMedicao()
        Dim objResultset As Recordset
        Dim strSql As String = String.Empty
        Dim _objSQlClient As New SqlClientEntity

        Try
            For Each NumAdContSi As Int32 In _listaChaveAdContSI
                ' Grouping by company, contract and measurement returns each measurement once per
                ' key, however many per-item rows it has.
                strSql = String.Format("SELECT acsm.Empresa_AdSiMed empresa, acsm.Contrato_AdSiMed contrato, acsm.CodMed_AdSiMed medicao
                        FROM AdContSi AS acs
                        INNER JOIN AdContSiMed AS acsm ON acsm.NumAdContSi_AdSiMed = acs.Num_AdSi
                        WHERE acs.Num_AdSi = {0} 
                        GROUP BY acsm.Empresa_AdSiMed, acsm.Contrato_AdSiMed, acsm.CodMed_AdSiMed", NumAdContSi)
                objResultset = _objSQlClient.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                Do Until objResultset.EOF
                    GravarExcedenteItensMedicao(CType(objResultset.Fields("empresa").Value, Integer), _
                                                CType(objResultset.Fields("contrato").Value, Integer), _
                                                CType(objResultset.Fields("medicao").Value, Integer))

                    objResultset.MoveNext()
                Loop
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Queues an AdContSi number once. Zero and numbers already queued are ignored.
    ''' </summary>
    Public Sub AddChaveAdContSI(numAdContSI As Integer)
        Try
            If numAdContSI <> 0 AndAlso Not _listaChaveAdContSI.Contains(numAdContSI) Then
                _listaChaveAdContSI.Add(numAdContSI)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When the setting WPermitirExcedentePorItemMedicao exists and is not "Nao", walks each item
    ''' the component reports as exceeding its contract balance. It spreads the item's Total_Item
    ''' over its per-item advance rows in NumAdiantVinc_AdSiMed order and writes to each row the
    ''' part that did not fit. Returns the unrounded sum of all excess, or 0 when the setting blocks
    ''' it or no item exceeds.
    ''' </summary>
    Public Function GravarExcedenteItensMedicao(codigoEmpresa As Integer, numeroContrato As Integer, codigoMedicao As Integer) As Double
        Dim _geMedicao As New Comp.GerMedicao
        Dim _itensMedicao As Repositorio.ItensMedicao
        Dim _adContSiMedicao As Repositorio.AdContSiMed
        Dim valorAExcederMedicao As Double
        Dim valorAExcederAdiantamento As Double
        Dim valorDisponivelItem As Double
        Dim valorTotalItensExcedido As Double

        valorTotalItensExcedido = 0

        Try
            'CONFIG GERAIS
            Using _geConfigUAU As New Comp.GerConfiguracoesUAU
                Dim _configGeraisInfo As Repositorio.ConfigGerais

                'SE NÃO EXISTE PERMISSAO PARA EXCEDENTE
                _configGeraisInfo = _geConfigUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WPermitirExcedentePorItemMedicao")
                ' A missing setting is treated the same as "Nao", so nothing is recalculated.
                If _configGeraisInfo.RowCount = 0 OrElse _configGeraisInfo.Valor_cfg = "Nao" Then
                    Return valorTotalItensExcedido
                End If
            End Using

            'BUSCA ItensMedicao COM TOTAL_ITEM MAIORES QUE SALDO DO ITEMCONTRATO 
            _itensMedicao = _geMedicao.ConsultarItensMedicaoComValorExcedente(codigoEmpresa, numeroContrato, codigoMedicao, False)

            If _itensMedicao.RowCount = 0 Then
                Return valorTotalItensExcedido
            End If

            valorAExcederMedicao = 0
            valorDisponivelItem = 0

            'PARA CADA ITEM DA MEDICAO - ONDE VALOR MEDIDO É MAIOR QUE SALDO ITEMCONTRATO
            Do Until _itensMedicao.DefaultView.EOF()
                valorAExcederMedicao = 0
                ' The item's measured total is the room available to absorb the advances linked to
                ' it; it is reset for every item.
                valorDisponivelItem = _itensMedicao.Total_Item

                'CARREGAR LISTA DE ADCONTSIMED ORDENADA PELA FASE DE APROV ATE APROV. DEFINITIVA
                _adContSiMedicao = _geMedicao.ConsultarSiAdiantamentoMedicaoPorItemMedicao(codigoEmpresa, numeroContrato, codigoMedicao, _
                                                                                           _itensMedicao.Ins_Item, _itensMedicao.ItensCont_Item)
                ' The advance rows are sorted by linked advance number, which decides which
                ' advance keeps its full value and which one exceeds.
                _adContSiMedicao.DefaultView.Sort = "NumAdiantVinc_AdSiMed"

                'PARA CADA ADCONT_SI_MED
                Do Until _adContSiMedicao.DefaultView.EOF()
                    'VALOR EXCEDENTE SE REF. SALDO FOR MENOR QUE VALOR DO ADIANTAMENTO NA MEDICAO
                    If _adContSiMedicao.Valor_AdSiMed > valorDisponivelItem Then
                        ' Example: Total_Item 1,000.00 with advances of 600.00 and 700.00. The
                        ' first fits, leaving 400.00 with an excess of 0. The second is 300.00
                        ' over, so its excess is 300.00 and nothing is left; any further advance
                        ' would be excess in full.
                        valorAExcederAdiantamento = _adContSiMedicao.Valor_AdSiMed - valorDisponivelItem
                        valorDisponivelItem = 0
                    Else
                        valorAExcederAdiantamento = 0
                        valorDisponivelItem = valorDisponivelItem - _adContSiMedicao.Valor_AdSiMed
                    End If

                    valorTotalItensExcedido = valorTotalItensExcedido + valorAExcederAdiantamento

                    ' Each row's excess is rounded to two decimals away from zero and saved at
                    ' once through Alter, even when it is 0. A value left from an earlier run is
                    ' overwritten this way.
                    _adContSiMedicao.ValorExcedente_AdSiMed = Comp.MetodosGerais.Round(valorAExcederAdiantamento, 2, MidpointRounding.AwayFromZero)
                    _adContSiMedicao.Alter(_adContSiMedicao.GetInfoData)

                    'PROXIMO ADCONTSI
                    _adContSiMedicao.MoveNext()
                Loop

                'PROXIMO ITEM DA MEDICAO
                _itensMedicao.MoveNext()
            Loop

            Return valorTotalItensExcedido
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds only when the contract has no measurement at all. Otherwise it fails with a message
    ''' saying the tax configuration can no longer be changed.
    ''' </summary>
    Public Function ConsultarMedicoesGeradas(CodEmpresa As Short, CodContrato As Integer) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao
            Using _objMedicoes As New Repositorio.Medicoes
                With _objMedicoes
                    .Where.Empresa_med.Value = CodEmpresa
                    .Where.Contrato_med.Value = CodContrato
                    .Query.Load("AND")

                    resultado.Sucesso = True

                    '#### Se existe medição, não permitir excluir
                    If _objMedicoes.RowCount > 0 Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "A configuração de tributos não pode ser alterada, porque já existe(m) medição(ões) gerada(s) para o contrato " & CodContrato & "."
                    End If

                    Return resultado
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Delegates to the component method of the same name and returns its result.
    ''' </summary>
    Public Function ConsultaItensMedicoesPendentes(Empresa As Integer, Contrato As String, CodMedicao As String) As ItensContrato
        Dim objGerMedicao As New Comp.GerMedicao
        Dim obj As New ItensContrato
        Try
            obj = objGerMedicao.ConsultaItensMedicoesPendentes(Empresa, Contrato, CodMedicao)
        Catch ex As Exception
            Throw
        End Try
        Return obj
    End Function

    ''' <summary>
    ''' Counts the measurement's item rows per input code among contract items of the given type and
    ''' returns the largest count, or 0 when none match. For inputs with 3, 1 and 2 rows it returns
    ''' 3.
    ''' </summary>
    Public Function RetornarQtdeProcessoParaMedicao(empresa As Short, contrato As Integer, medicao As Integer, tipoItemMedicao As TipoItemContrato) As Integer
        Dim _geMedicao As New Comp.GerMedicao
        Dim _itemMedicao As New Repositorio.ItensMedicao
        Dim strSql As New StringBuilder

        Try
            ' The enum value goes through CInt and is then parsed as a Byte, so only values from 0
            ' to 255 are accepted.
            strSql.Append(String.Format("SELECT ISNULL(MAX(QTDE),0) AS QTDE
                          FROM(SELECT COUNT(Ins_Item) AS QTDE
                                 FROM ItensMedicao 
                               INNER JOIN ItensContrato
                                  On Empresa_Itens = Empresa_Item 
                                  AND Contrato_Itens = Contrato_Item 
                                  AND Item_Itens = ItensCont_Item 
                                  AND Serv_Itens = Ins_Item 
                                WHERE Empresa_Item = {0}
                                 AND Contrato_Item = {1}
                                 AND CodMed_Item = {2}
							     AND TipoServMat_Itens = {3}
					         GROUP BY Ins_Item) as tabela", empresa, contrato, medicao, Byte.Parse(CInt(tipoItemMedicao))))

            _itemMedicao.loadDefaultView(strSql.ToString())

            Return CType(_itemMedicao.GetColumn("QTDE"), Integer)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the item rows of the measurement's payment processes per contract item and input, and
    ''' returns the largest group size, or 0 when there are none. The work code has its quotes
    ''' doubled before being embedded.
    ''' </summary>
    Public Function RetornarQtdeRegItemPorMedicaoEmProcesso(empresa As Short, obra As String, contrato As Integer, medicao As Integer) As Integer
        Dim _itemMedicao As New Repositorio.ItensMedicao
        Dim strSql As New StringBuilder

        Try
            strSql.Append(String.Format("SELECT ISNULL(MAX(TotalRegItemMedicao),0) AS TotalRegItemMedicao
                         FROM (SELECT COUNT(itemcontproc_item) AS TotalRegItemMedicao
                               FROM ParcProcMedicao with (nolock)  
                               INNER JOIN Itens_Proc with (nolock)  ON Empresa_item = Empresa_Proc AND NumProc_Item = Num_Proc
                               WHERE Empresa_Proc = {0}
                               AND ObraProc_Item = '{1}'
                               AND Contrato_Proc = {2}
                               AND CodMed_Proc = {3}
                               GROUP BY Empresa_item, Contrato_Proc, CodMed_Proc, itemcontproc_item, CodInsProc_Item) AS TabAux", empresa, Replace(obra, "'", "''"), contrato, medicao))

            _itemMedicao.loadDefaultView(strSql.ToString())

            Return CType(_itemMedicao.GetColumn("TotalRegItemMedicao"), Integer)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the measurement's items whose contract item has the given type, with the contract
    ''' item's Cap, Categ and type columns added.
    ''' </summary>
    Public Function ConsultarItensMedicaoParaPgto(empresa As Short, contrato As Integer, medicao As Integer, tipoItemMedicao As Byte) As ItensMedicao
        Dim _itemMedicao As New Repositorio.ItensMedicao
        Dim strSql As New StringBuilder

        Try
            strSql.Append(String.Format("SELECT ItensMedicao.*, Cap_Itens, Categ_Itens, TipoServMat_Itens
                           FROM ItensMedicao 
                     INNER JOIN ItensContrato
                             On Empresa_Itens = Empresa_Item 
                            AND Contrato_Itens = Contrato_Item 
                            AND Item_Itens = ItensCont_Item 
                            AND Serv_Itens = Ins_Item 
                          WHERE Empresa_Item = {0}
                            AND Contrato_Item = {1}
                            AND CodMed_Item = {2}
				            AND TipoServMat_Itens = {3}", empresa, contrato, medicao, tipoItemMedicao))

            _itemMedicao.loadDefaultView(strSql.ToString())

            Return _itemMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums quantity times unit price over the items of one type. The aggregate normally returns
    ''' one row, and that row holds 0 when nothing matches.
    ''' </summary>
    Public Function ConsultarTotalMedicaoPorTipoItem(empresa As Short, contrato As Integer, medicao As Integer, tipoItemMedicao As Byte) As Double
        Dim _itemMedicao As New Repositorio.ItensMedicao
        Dim strSql As New StringBuilder

        Try
            strSql.Append(String.Format("SELECT ISNULL(SUM(Qtde_item * PrecoUnit_item),0) AS Total
                           FROM ItensMedicao 
                     INNER JOIN ItensContrato
                             On Empresa_Itens = Empresa_Item 
                            AND Contrato_Itens = Contrato_Item 
                            AND Item_Itens = ItensCont_Item 
                            AND Serv_Itens = Ins_Item 
                          WHERE Empresa_Item = {0}
                            AND Contrato_Item = {1}
                            AND CodMed_Item = {2}
				            AND TipoServMat_Itens = {3}", empresa, contrato, medicao, tipoItemMedicao))

            _itemMedicao.loadDefaultView(strSql.ToString())

            If _itemMedicao.RowCount <> 0 Then
                Return CType(_itemMedicao.GetColumn("Total"), Double)
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the two mixed-measurement checks in order and returns the first failure; when both pass
    ''' the result is successful.
    ''' </summary>
    Public Function VerificarPossibilidadeAprovarMedicao(empresa As Short, contrato As Integer, medicao As Integer) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao

        Try
            result = VerificarSeExisteMedicaoMistaComExcedenteGeradosNosItens(empresa, contrato, medicao)
            If Not result.Sucesso Then
                Return result
            End If

            result = VerificarSeSxisteMedicaoMistaComItensOuServicosZerados(empresa, contrato, medicao)
            If Not result.Sucesso Then
                Return result
            End If

            result.Sucesso = (result.Mensagem.Trim() = "")

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when the measurement has items of more than one TipoServMat type and the total excess
    ''' on its per-item advance rows is above 0. The inner query yields one row per type. The outer
    ''' HAVING, used without GROUP BY, returns a single row only when there are at least two types
    ''' and some excess.
    ''' </summary>
    Private Function VerificarSeExisteMedicaoMistaComExcedenteGeradosNosItens(empresa As Short, contrato As Integer, medicao As Integer) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao
        Dim strSql As String = String.Empty
        Dim _objSqlClient As New SqlClientEntity

        Try
            strSql = String.Format("SELECT SUM(excedente) FROM (
	                    SELECT ISNULL(SUM(acsm.ValorExcedente_AdSiMed) , 0) excedente , ic.TipoServMat_Itens
		                    FROM ItensMedicao AS im 
		                    INNER JOIN ItensContrato AS ic 
		                    ON ic.Empresa_itens = im.Empresa_Item
		                    AND ic.Contrato_itens = im.Contrato_Item
		                    AND ic.Item_itens = im.ItensCont_Item 
	                    LEFT JOIN AdContSiMed AS acsm 
		                    ON acsm.Empresa_AdSiMed = im.Empresa_Item 
		                    AND acsm.Contrato_AdSiMed = im.Contrato_Item 
		                    AND acsm.CodMed_AdSiMed = im.CodMed_Item 
		                    AND acsm.InsMed__AdSiMed = im.Ins_Item 
		                    AND acsm.ItemContrato_AdSiMed = im.ItensCont_Item 
	                    WHERE im.Empresa_Item =  {0}
		                    AND im.Contrato_Item =  {1}
		                    AND im.CodMed_Item =   {2}
	                    GROUP BY ic.TipoServMat_Itens) ITENS
                    HAVING COUNT(*) > 1 AND ISNULL(SUM(excedente), 0) > 0", empresa, contrato, medicao)

            If _objSqlClient.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc).RecordCount <> 0 Then
                result.Mensagem = "A medição contém itens de material e serviço, e existem itens com valores excedentes, dessa forma a medição não pode ser aprovada, considere a possibilidade de realizar medições separadas para essa situação."
            End If

            result.Sucesso = (result.Mensagem.Trim() = "")

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the measurement's items that match execution-tracking rows of the same measurement
    ''' span more than one TipoServMat value. Items without tracking rows are not counted.
    ''' </summary>
    Public Function VerificarSeMedicaoMista(empresa As Short, contrato As Integer, medicao As Integer) As Boolean
        Dim strSQLString As String = String.Empty
        Dim _itensMedicao As New Repositorio.ItensMedicao

        Try
            strSQLString = String.Format(" SELECT TipoServMat_Itens 
                       FROM ItensMedicao 
                       INNER JOIN AcompExecContrato
                          ON Empresa_Item = Empresa_aec 
                          AND Contrato_Item = Contrato_aec 
                          AND CodMed_Item = CodMed_aec 
                          AND Ins_Item = Serv_aec 
                          AND ItensCont_Item = Item_aec 
                       INNER JOIN ItensContrato
                          ON Empresa_Itens = Empresa_aec 
                          AND Contrato_Itens = Contrato_aec 
                          AND Serv_Itens = Serv_aec 
                          AND Item_Itens = Item_aec 
                       WHERE Empresa_Item = {0}
                         AND Contrato_Item = {1}
                         AND CodMed_Item = {2}
                       GROUP BY TipoServMat_Itens ", empresa, contrato, medicao)

            _itensMedicao.loadDefaultView(strSQLString)

            Return If(_itensMedicao.RowCount > 1, True, False)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for a mixed measurement in which one type's total is fully covered by its linked
    ''' advances, while the measurement as a whole still has a positive remainder. Example: service
    ''' 500.00 with 500.00 of advances, material 800.00 with none. The service remainder is 0, the
    ''' overall remainder is 1,300 − 500 = 800, which is above 0, so approval fails naming
    ''' "serviço".
    ''' </summary>
    Private Function VerificarSeSxisteMedicaoMistaComItensOuServicosZerados(empresa As Short, contrato As Integer, medicao As Integer) As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao
        Dim strSql As String = String.Empty
        Dim _objSqlClient As New SqlClientEntity

        Try
            strSql = String.Format("SELECT * FROM (
	                    SELECT *, CASE WHEN COUNT(*) OVER() > 1 THEN -1 ELSE 0 END MedicaoMista,
								SUM(Itens.totalItem) OVER() total_item_geral,
								ISNULL(SUM(adiantamentoVinculado) OVER(), 0) adiantamentoVinculadoGeral 
	                    FROM (
	                        SELECT SUM(im.Total_Item) totalItem, ISNULL(SUM(ad.Valor_AdSiMed), 0) adiantamentoVinculado, 
			                        ic.TipoServMat_Itens 
		                        FROM ItensMedicao AS im
		                        INNER JOIN ItensContrato AS ic 
		                        ON ic.Empresa_itens = im.Empresa_Item
		                        AND ic.Contrato_itens = im.Contrato_Item
		                        AND ic.Item_itens = im.ItensCont_Item
		                        OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed)  Valor_AdSiMed
					                        FROM AdContSiMed AS acsm 
					                        WHERE acsm.Empresa_AdSiMed = im.Empresa_Item 
					                        AND acsm.Contrato_AdSiMed = im.Contrato_Item 
					                        AND acsm.CodMed_AdSiMed = im.CodMed_Item 
					                        AND acsm.InsMed__AdSiMed = im.Ins_Item 
					                        AND acsm.ItemContrato_AdSiMed = im.ItensCont_Item) ad
	                        WHERE im.Empresa_Item = {0}
		                        AND im.Contrato_Item = {1}
		                        AND im.CodMed_Item = {2}
	                        GROUP BY TipoServMat_Itens) itens   
                    ) Itens 
                WHERE (itens.totalItem - itens.adiantamentoVinculado) <= 0
                AND ISNULL(itens.adiantamentoVinculado, 0) <> 0
                AND Itens.MedicaoMista = -1 
                AND total_item_geral - adiantamentoVinculadoGeral > 0", empresa, contrato, medicao)

            Dim rstAux As Recordset = _objSqlClient.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            If rstAux.RecordCount <> 0 Then
                ' Type 0 is reported as service and any other type as material. Only the first
                ' returned row is named in the message.
                result.Mensagem = String.Format("A medição não pode ser aprovada, pois a parte referente ao {0} está zerada, verifique.", If(rstAux.Fields("TipoServMat_Itens").Value = 0, "serviço", "material"))
            End If

            result.Sucesso = (result.Mensagem.Trim() = "")

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks, in order, that the contract is approved (status 1), that the measurement is still
    ''' open (status 0), that it has no approval, that no advance is tied to the item, and that the
    ''' user has delete permission on OBMEDCONT. The first failure returns with its message. If the
    ''' measurement is not found, none of these checks run and the result is successful.
    ''' </summary>
    Public Function ValidarExclusaoItemMedicao(empresa As Integer, obra As String, contrato As String, medicao As String, itemMedicao As String, itemContratoMedicao As Integer, usuario As String) _
            As Comp.ResultadoExecucao
        Dim result As New Comp.ResultadoExecucao
        Dim geAcomp As New Comp.GerAcompExecContrato
        Dim objContrato As New Repositorio.Contratos
        Dim objMedicao As New Repositorio.Medicoes
        Dim _gerContratos As New Comp.GerContratos

        Try
            objMedicao = geAcomp.ConsultarMedicaoPorChave(empresa, contrato, medicao)
            If objMedicao.RowCount > 0 Then

                ' A contract that is not found does not fail the check; only a found contract with
                ' a status other than 1 blocks the deletion.
                objContrato = _gerContratos.ConsultarContratoPorChave(empresa, contrato)

                'Não permitir exclusão, caso o contrato não esteja aprovado
                If objContrato.RowCount > 0 AndAlso objContrato.Status_cont <> 1 Then
                    result.AddMensagem("Não é possível excluir o item da medição, pois o contrato precisa estar com status aprovado!")
                    result.Sucesso = False
                    Return result
                End If

                If objMedicao.Status_med <> 0 Then
                    '#### Medição já foi aprovada através de um outro processo
                    result.AddMensagem("Esta medição não está mais aberta, provavelmente foi aprovada a partir de algum outro processo, verifique.")
                    result.Sucesso = False
                    Return result
                End If

                If MedicaoPossuiAprovacoes(empresa, contrato, medicao) Then
                    '#### Aprovação gerada
                    result.AddMensagem("A medição já possui aprovação, verifique.")
                    result.Sucesso = False
                    Return result
                End If

                If VerificaAdiantamentoItemMedicao(empresa, obra, contrato, medicao, itemMedicao, itemContratoMedicao) Then
                    result.AddMensagem("Existe adiantamento vinculado ao item que está sendo excluído, verifique.")
                    result.Sucesso = False
                    Return result
                End If

                Using _gerPermissao As New Comp.GerPermissoes
                    ' The permission is checked for this user, company and work on the OBMEDCONT
                    ' program with the delete level.
                    If Not _gerPermissao.UsuarioPossuiPermissao(usuario, empresa, obra, "OBMEDCONT", Comp.EnumPermissaoUAU.Exclusao).TemPermissao Then
                        result.AddMensagem("Usuário " & UCase(usuario) & " sem permissão para exclusão neste programa, verifique.")
                        result.Sucesso = False
                        Return result
                    End If
                End Using
            End If
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one approval row exists for the company, contract and measurement.
    ''' </summary>
    Public Function MedicaoPossuiAprovacoes(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As Boolean
        Dim _aprovacaoMedicao As New Repositorio.AprovacaoMedicao
        Try
            With _aprovacaoMedicao
                .Where.Empresa_apmed.Value = codEmpresa
                .Where.CodCont_apmed.Value = codContrato
                .Where.CodMed_apmed.Value = codMedicao
                .Query.Load("AND")
            End With
            Return (_aprovacaoMedicao.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' True when an AdContSiMed row ties an advance to this work, contract, measurement, input and
    ''' contract item.
    ''' </summary>
    Private Function VerificaAdiantamentoItemMedicao(empresa As Integer, obra As String, contrato As Integer, medicao As Integer, itemMedicao As String, itemContratoMedicao As Integer) _
            As Boolean
        Dim _objAdiantMedicao As New Repositorio.AdContSiMed
        Try
            With _objAdiantMedicao
                .Where.Empresa_AdSiMed.Value = empresa
                .Where.Obra_AdSiMed.Value = obra
                .Where.Contrato_AdSiMed.Value = contrato
                .Where.CodMed_AdSiMed.Value = medicao
                .Where.InsMed__AdSiMed.Value = itemMedicao
                .Where.ItemContrato_AdSiMed.Value = itemContratoMedicao
                .Query.Load("AND")
            End With
            Return (_objAdiantMedicao.RowCount > 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Net value = Valor_med − (Desc_med + discounts of a type other than 2) + Acres_med +
    ''' ValorExcedente_med, with each NULL read as 0. Example: 10,000 − (200 + 300) + 100 + 50 =
    ''' 9,650. Returns 0 when the measurement does not exist.
    ''' </summary>
    Public Function BuscarValorLiquidoMedicao(empresa As Integer, contrato As Integer, medicao As Integer) As Double
        Dim sql As New StringBuilder
        Dim _medicao As New Repositorio.Medicoes

        Try
            sql.Append("SELECT COALESCE(Medicoes.Valor_med,0) - (COALESCE(Medicoes.Desc_med,0) + COALESCE(DescMedicao.VlrDesc,0)) + COALESCE(Medicoes.Acres_med,0) + COALESCE(Medicoes.ValorExcedente_med,0) AS ValorLiqMed")
            sql.Append(" FROM Medicoes")
            sql.Append(" OUTER APPLY (SELECT COALESCE(SUM(Valor_DescM), 0) VlrDesc FROM DescMedicao ")
            sql.Append("               WHERE DescMedicao.Empresa_DescM = Medicoes.Empresa_med AND DescMedicao.Contrato_DescM = Medicoes.Contrato_med ")
            sql.Append("                 AND DescMedicao.CodMed_DescM = Medicoes.Cod_med AND COALESCE(DescMedicao.Tipo_DescM, 0) <> 2) AS DescMedicao ")
            sql.Append(String.Format(" WHERE Empresa_med = {0} AND  Contrato_med = {1} And Cod_med = {2}", empresa, contrato, medicao))

            _medicao.loadDefaultView(sql.ToString())

            If _medicao.RowCount > 0 Then
                Return CDbl(_medicao.GetColumn("ValorLiqMed"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects process numbers from paid accounts and from payment processes of the measurement.
    ''' UNION removes duplicates, so a process found in both lists appears once. Returns an empty
    ''' list when there are none.
    ''' </summary>
    Private Function MedicaoPossuiProcessos(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As List(Of Integer)
        Dim _objProcessos As New Repositorio.Dados_Proc
        Dim strSql As String
        Try
            strSql = String.Format("SELECT NumProc_Pag AS NumProc FROM ContasPagas
                     WHERE Empresa_Pag = {0}
                       AND Contrato_Pag = {1}
                       AND CodMed_Pag = {2}
                     UNION 
                    SELECT Num_Proc AS NumProc FROM Dados_Proc
                     WHERE Empresa_Proc = {3}
                       AND Contrato_Proc = {4}
                       AND CodMed_Proc =  {5} ", codEmpresa, codContrato, codMedicao, codEmpresa, codContrato, codMedicao)
            _objProcessos.loadDefaultView(strSql)

            If _objProcessos.RowCount = 0 Then
                Return New List(Of Integer)()
            End If

            ' Each NumProc value from the first table is parsed into an integer in row order.
            Return (From p In _objProcessos.GetDataSet.Tables(0)
                    Select Integer.Parse(p("NumProc"))).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds when the contract is missing or has status 1; any other status fails with a
    ''' message.
    ''' </summary>
    Public Function VerificarSeContratoAprovado(empresa As Short, contrato As Integer) As Comp.ResultadoExecucao
        Dim _gerContratos As New Comp.GerContratos
        Dim resultado As New Comp.ResultadoExecucao
        Dim objContrato As Repositorio.Contratos
        Try
            resultado.Sucesso = True
            objContrato = _gerContratos.ConsultarContratoPorChave(empresa, contrato)
            If objContrato.RowCount = 0 OrElse objContrato.Status_cont = 1 Then
                Return resultado
            Else
                resultado.AddMensagem("O contrato precisa estar aprovado.")
                resultado.Sucesso = False
                Return resultado
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Delegates to the component method of the same name.
    ''' </summary>
    Public Function ConsultarAprovacaoMedicaoPorUsuario(Contrato As Integer, Medicao As Integer, Empresa As Integer, Usuario As String) As Repositorio.AprovacaoMedicao
        Dim objGerMedicao As New Comp.GerMedicao
        Try
            Return objGerMedicao.ConsultarAprovacaoMedicaoPorUsuario(Contrato, Medicao, Empresa, Usuario)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the parcels of type-0 payment processes for the measurement, with additions (Tipo_Acd
    ''' 0) and discounts (Tipo_Acd 1) summed per parcel. Total = parcel + additions − discounts; for
    ''' example 1,000 + 50 − 20 = 1,030. Results are ordered by process and parcel.
    ''' </summary>
    Public Function ConsultarProcessosDaMedicao(empresa As Integer, contrato As Integer, medicao As Integer) As Repositorio.ParcProcMedicao
        Dim strSql As New StringBuilder
        Dim _parcProcMedicao As New Repositorio.ParcProcMedicao

        Try
            strSql.Append(String.Format("SELECT Num_Proc
                               ,NumParc_Proc
                               ,DtPagParc_Proc
                               ,ChqNome_Proc
                               ,ValorParc_Proc
                               ,COALESCE(Acrescimo, 0) AS Acrescimo
                               ,COALESCE(Desconto, 0) AS Desconto
                               ,COALESCE(Status_proc, 0) AS Status_proc
                               ,((ValorParc_Proc + COALESCE(Acrescimo, 0)) - COALESCE(Desconto, 0)) AS Total
                           FROM ParcProcMedicao
                             OUTER APPLY (SELECT
		                             SUM(Acrescimo) AS Acrescimo
	                                ,SUM(Desconto) AS Desconto
	                             FROM (SELECT
			                             (CASE
				                             WHEN Tipo_Acd = 0 THEN Valor_Acd
				                             ELSE 0
			                             END) AS Acrescimo
		                                ,(CASE
				                             WHEN Tipo_Acd = 1 THEN Valor_Acd
				                             ELSE 0
			                             END) AS Desconto
		                             FROM AcrescDesc_Proc
		                             INNER JOIN vwDadosProc
		                             ON AcrescDesc_Proc.Empresa_acd = vwDadosProc.Empresa_dproc
		                             AND AcrescDesc_Proc.Obra_acd = vwDadosProc.Obra_dproc
		                             AND AcrescDesc_Proc.NumProc_acd = vwDadosProc.NumProc_dproc
		                             WHERE AcrescDesc_Proc.Empresa_acd  = ParcProcMedicao.Empresa_Proc
		                               AND AcrescDesc_Proc.NumProc_acd = ParcProcMedicao.Num_Proc
		                               AND AcrescDesc_Proc.NumParc_acd = ParcProcMedicao.NumParc_Proc
		                               AND vwDadosProc.Contrato_dproc = Contrato_Proc
		                               AND vwDadosProc.CodMed_dproc = CodMed_Proc) AS Tbl) AS AcresDesc
                           WHERE Empresa_proc = {0}
                             AND Contrato_Proc = {1}
                             AND CodMed_Proc = {2}
                             AND Tipo_proc = 0
                           ORDER BY Num_Proc, NumParc_Proc", empresa, contrato, medicao))

            _parcProcMedicao.loadDefaultView(strSql.ToString())

            Return _parcProcMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With telaManutencao, returns the measurement's stored items that have no matching row in the
    ''' session temporary table #itensmedicao_tmp. That table must exist on the same connection, or
    ''' SQL Server rejects the query. Without the flag, every stored item of the measurement is
    ''' returned.
    ''' </summary>
    Private Function VerificarSeItemFoiRemovidoDaMedicao(empresa As Integer, contrato As Integer, medicao As Integer, telaManutencao As Boolean) As Repositorio.ItensMedicao
        Dim _itensMedicao As New Repositorio.ItensMedicao

        Try
            Dim strSql As String
            If telaManutencao Then
                strSql = String.Format("SELECT im.* 
                    FROM ItensMedicao im 
                    LEFT JOIN #itensmedicao_tmp temp
	                    ON temp.Empresa_Item = im.Empresa_Item
	                    AND temp.Contrato_Item = im.Contrato_Item
	                    AND temp.CodMed_Item = im.CodMed_Item
	                    AND temp.ItensCont_Item = im.ItensCont_Item
                    WHERE im.Empresa_Item = {0} AND im.Contrato_Item = {1} AND im.CodMed_item = {2}
                     AND temp.Empresa_Item IS NULL", empresa, contrato, medicao)

                _itensMedicao.loadDefaultView(strSql)

                Return _itensMedicao
            Else
                strSql = String.Format("SELECT im.* 
                    FROM ItensMedicao im 
                    WHERE im.Empresa_Item = {0} AND im.Contrato_Item = {1} AND im.CodMed_item = {2}", empresa, contrato, medicao)

                _itensMedicao.loadDefaultView(strSql)

                Return _itensMedicao
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds and returns SQL text, without running it, that lists the structure components of one
    ''' contract item with their tracked quantity and a calculated share. The EstruturaCont CTE
    ''' takes the contract's own structure for the item (TipoEstrutura 0). Only for tracking rows
    ''' whose item has no contract structure does it add the budget structure reached through
    ''' tracking, budget planning and EstruturaOrca (TipoEstrutura 1).
    ''' </summary>
    Public Function ConsultarEstruturasMedicao(empresa As Integer, contrato As Integer, medicao As Integer, itemMedicao As Integer) As String
        ' The second branch of the UNION ALL lists its columns by position, so it must keep the
        ' order and count of the EstruturaContrato columns, followed by TipoEstrutura.
        Try
            ' QTDEESTRUTURACALCULADA splits the item's contract quantity in proportion to each
            ' row's tracked quantity. With Qtde_aec values of 2 and 6 and Qtde_itens 10, the rows
            ' get 2.5 and 7.5. Qtde_aec sums all tracking rows of the item, component and
            ' sequence; the measurement code only limits the left-joined detail.
            Return String.Format("WITH EstruturaCont AS (
                                SELECT
                                    *, 0 TipoEstrutura
                                FROM
                                    EstruturaContrato
                                WHERE
                                    Empresa_est = {0}
                                    AND Contrato_est = {1}
                                    AND Item_est = {2}
                                UNION ALL
                                SELECT
                                    aec.Empresa_aec,
                                    aec.Contrato_aec,
                                    aec.Item_aec,
                                    pas.Sequencia_pas,
                                    pas.Serv_pas,
                                    1 Tipo_est,
                                    e.CodItem_eo,
                                    e.Qtde_eo,
                                    e.Usuario_eo, 1 TipoEstrutura
                                FROM
                                    acompexeccontrato aec
                                    INNER JOIN Contratos c ON c.Empresa_cont = aec.Empresa_aec
                                        AND c.Cod_cont = aec.Contrato_aec
                                    INNER JOIN acompexeorcamento aeo 
                                        ON aec.empresa_aec = aeo.empresa_acorc
                                        AND aec.contrato_aec = aeo.Contrato_AcOrc
                                        AND aec.cod_aec = aeo.codacomp_acorc
                                    INNER JOIN PlanilhaAcServico pas 
                                        ON pas.Empresa_pas = aeo.Empresa_AcOrc
                                        AND pas.Obra_pas = c.Obra_cont
                                        AND pas.NumOrca_pas = aeo.NumOrca_AcOrc
                                        AND pas.Serv_pas = aeo.Servico_AcOrc
                                        AND pas.Item_pas = aeo.Item_AcOrc
                                        AND pas.Periodo_pas = aeo.MesPl_AcOrc
                                        AND pas.Num_pas = aeo.NumPas_AcOrc
                                    INNER JOIN EstruturaOrca e 
                                        ON e.Empresa_eo = pas.Empresa_pas
                                        AND e.Obra_eo = pas.Obra_pas
                                        AND e.NumOrca_eo = pas.NumOrca_pas
                                        AND e.Serv_eo = pas.Serv_pas
                                        AND e.Item_eo = pas.Item_pas
                                        AND e.Sequencia_eo = pas.Sequencia_pas
                                    LEFT JOIN EstruturaContrato ec 
										ON ec.Empresa_est = aec.Empresa_aec
										AND ec.Contrato_est = aec.Contrato_aec
										AND ec.Item_est = aec.Item_aec
                                WHERE
                                    aec.Empresa_aec = {3}
                                    AND aec.Contrato_aec = {4}
                                    AND aec.Item_aec = {5}
                                    AND ec.Empresa_est IS NULL
                            )", empresa, contrato, itemMedicao, empresa, contrato, itemMedicao) _
                            &
                            String.Format("SELECT * , ROUND((ESTRUT.QTDE_AEC/SUM(ESTRUT.QTDE_AEC) OVER())*QTDE_ITENS, 2) QTDEESTRUTURACALCULADA
                     FROM ( SELECT DISTINCT
	                        Serv_est
                           ,Sequencia_est AS Sequencia
                           ,tab1.Codigo_Cger AS CodItem_Aec
                           ,Item_est
                           ,TAB1.Desc_cger
                           ,ISNULL(Qtde_Contrato, 0) AS Qtde_Contrato
                           ,Tipo_est
                           ,Qtde_itens
						   ,(SELECT SUM(A.QTDE_AEC) 
						         FROM ACOMPEXECCONTRATO A
							     WHERE A.EMPRESA_AEC = {0}
							     AND A.CONTRATO_AEC = {1}
							     AND A.ITEM_AEC = ITEM_EST
							     AND A.CODITEM_AEC = CODIGO_CGER
							     AND A.SEQUENCIA_AEC = SEQUENCIA_EST
							 ) Qtde_aec
							,TipoEstrutura
                        FROM (SELECT
		                        Codigo_Cger
	                           ,desc_cger
	                           ,Serv_est
	                           ,Sequencia_est
	                           ,Item_est
	                           ,Tipo_est
                               ,EstruturaContrato.TipoEstrutura
	                        FROM EstruturaCont EstruturaContrato
	                        INNER JOIN ItensDeEstrutura
		                        ON codItem_est = Codigo_cger) AS tab1
                        LEFT JOIN (SELECT DISTINCT
		                        AcompExecContrato.Serv_aec
	                           ,AcompExecContrato.Sequencia_aec
	                           ,AcompExecContrato.CodItem_Aec
	                           ,AcompExecContrato.Item_aec
	                           ,ItensDeEstrutura.Desc_cger
	                           ,Qtde_est AS Qtde_Contrato
	                           ,CodMed_aec
	                           ,Empresa_aec
	                           ,Contrato_aec
                               ,ic.Qtde_itens
	                        FROM AcompExecContrato
                            inner join ItensContrato ic 
								on ic.Empresa_itens = AcompExecContrato.Empresa_aec
								and ic.Contrato_itens = AcompExecContrato.Contrato_aec
								and ic.Item_itens = AcompExecContrato.Item_aec
	                        INNER JOIN EstruturaCont EstruturaContrato
		                        ON EstruturaContrato.Empresa_est = AcompExecContrato.Empresa_aec
		                        AND EstruturaContrato.Contrato_est = AcompExecContrato.Contrato_aec
		                        AND EstruturaContrato.CODItem_est = AcompExecContrato.CODItem_aec
		                        AND EstruturaContrato.Item_est = AcompExecContrato.Item_aec
		                        AND EstruturaContrato.Sequencia_est = AcompExecContrato.Sequencia_aec
	                        LEFT JOIN ItensDeEstrutura
		                        ON AcompExecContrato.CodItem_aec = ItensDeEstrutura.Codigo_cger
	                        WHERE AcompExecContrato.CodMed_aec = {2}) AS DETALHE
	                        ON tab1.Codigo_Cger = DETALHE.CodItem_Aec
		                        AND tab1.Sequencia_est = DETALHE.Sequencia_aec
		                        AND tab1.Codigo_Cger = DETALHE.CodItem_Aec
                        GROUP BY Serv_est
		                        ,Sequencia_est
		                        ,tab1.Codigo_Cger
		                        ,Item_est
		                        ,TAB1.Desc_cger
		                        ,Qtde_Contrato
		                        ,Tipo_est
                                ,Qtde_itens
								,TipoEstrutura) Estrut
                        ORDER BY Sequencia, Tipo_est, CodItem_Aec ", empresa, contrato, medicao)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns SQL text that stacks three lists into one column named Sequencia_est. The first is
    ''' TOP {0} contract-structure sequences, the second is budget-structure sequences for tracked
    ''' items without contract structure, and the third is the descriptions of all contract items.
    ''' TOP binds only to the first SELECT of the UNION ALL.
    ''' </summary>
    Public Function ConsultarEstruturasMedicaoParaDataControl(qtdeRegistros As Integer, empresa As Integer, contrato As Integer) As String
        Try
            Return String.Format("SELECT TOP {0}
	                    EstruturaContrato.Sequencia_est
                    FROM EstruturaContrato
                    INNER JOIN ItensDeEstrutura
	                    ON codItem_est = Codigo_cger
                    WHERE Contrato_est = {1}
                    AND empresa_est = {2} 
                    UNION ALL
                    SELECT
	                    pas.Sequencia_pas
	                    FROM
	                    acompexeccontrato aec
	                    INNER JOIN Contratos c 
		                    ON c.Empresa_cont = aec.Empresa_aec
		                    AND c.Cod_cont = aec.Contrato_aec
	                    INNER JOIN acompexeorcamento aeo 
		                    ON aec.empresa_aec = aeo.empresa_acorc
		                    AND aec.contrato_aec = aeo.Contrato_AcOrc
		                    AND aec.cod_aec = aeo.codacomp_acorc
	                    INNER JOIN PlanilhaAcServico pas 
		                    ON pas.Empresa_pas = aeo.Empresa_AcOrc
		                    AND pas.Obra_pas = c.Obra_cont
		                    AND pas.NumOrca_pas = aeo.NumOrca_AcOrc
		                    AND pas.Serv_pas = aeo.Servico_AcOrc
		                    AND pas.Item_pas = aeo.Item_AcOrc
		                    AND pas.Periodo_pas = aeo.MesPl_AcOrc
		                    AND pas.Num_pas = aeo.NumPas_AcOrc
	                    INNER JOIN EstruturaOrca e 
		                    ON e.Empresa_eo = pas.Empresa_pas
		                    AND e.Obra_eo = pas.Obra_pas
		                    AND e.NumOrca_eo = pas.NumOrca_pas
		                    AND e.Serv_eo = pas.Serv_pas
		                    AND e.Item_eo = pas.Item_pas
		                    AND e.Sequencia_eo = pas.Sequencia_pas
	                    LEFT JOIN EstruturaContrato ec 
		                    ON ec.Empresa_est = aec.Empresa_aec
		                    AND ec.Contrato_est = aec.Contrato_aec
		                    AND ec.Item_est = aec.Item_aec
	                    WHERE
	                    aec.Empresa_aec = {3}
	                    AND aec.Contrato_aec = {4}
	                    AND ec.Empresa_est IS NULL
                    UNION ALL
                    SELECT
	                    Descr_itens
                    FROM ItensContrato
                    WHERE Empresa_itens = {5}
                    AND Contrato_itens = {6}", qtdeRegistros, contrato, empresa,
                    empresa, contrato,
                    empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With tipoDesconto 0, reads the calculation mode of discount numDescMedicao. Any other value
    ''' treats numDescMedicao as an advance number and reads CalcDesc_AdCont of that advance,
    ''' provided it is linked to the measurement. Returns 0 when no row is found.
    ''' </summary>
    Public Function RetornarTipoControleCalculoDescontoMedicao(empresa As Short, contrato As Integer, medicao As Integer, tipoDesconto As Byte, numDescMedicao As Integer) As Integer
        Dim strSql As String = String.Empty
        Dim rst As New Recordset
        Dim _objSqlClient As New SqlClientEntity
        Dim tipoCalculo As Integer

        Try
            If tipoDesconto = 0 Then
                strSql = String.Format("SELECT CalcDesc_DescM AS TipoCalculo
                        FROM DescMedicao 
                        WHERE Empresa_DescM = {0} 
                        AND Contrato_DescM = {1} 
                        AND CodMed_DescM = {2} 
                        AND NumDescMed_DescM = {3} ", empresa, contrato, medicao, numDescMedicao)
            Else
                strSql = String.Format("SELECT CalcDesc_AdCont AS TipoCalculo
                        FROM AdiantamentoContrato 
                        INNER JOIN VincAdiantMedicao ON Empresa_AdMed = Empresa_AdCont 
                        AND Contrato_AdMed = Contrato_AdCont 
                        AND NumAdiant_AdMed = Num_AdCont 
                        AND CodMed_AdMed = {0}
                        WHERE Empresa_AdCont = {1}
                        AND Contrato_AdCont = {2}
                        AND Num_AdCont = {3} ", medicao, empresa, contrato, numDescMedicao)
            End If


            rst = _objSqlClient.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

            If Not rst.EOF Then
                tipoCalculo = CType(rst.Fields("TipoCalculo").Value, Integer)
            End If

            Return tipoCalculo
        Catch ex As Exception
            Throw
        End Try
    End Function


#Region "DISTRIBUIR VALOR MEDICAO NOS ADIANTAMENTOS"

    ''' <summary>
    ''' Spreads each advance link's still-unlinked value over the per-item advance rows of its
    ''' process, in proportion to each row's balance. It works on the temporary copies of the
    ''' advance tables, first resetting their values and then reading the links and each item's
    ''' remaining balance. When excess per item is not allowed, it refuses up front if the advances
    ''' need more than the items hold. Updates are queued and run in one batch at the end.
    ''' </summary>
    Public Function DistribuirProporcionalFatDiretoMed(empresa As Integer, contrato As Integer, numMedicao As Integer) As Comp.ResultadoExecucao
        Dim comandos As New ComandosSQLNoQuery
        Dim resultado As New Comp.ResultadoExecucao
        Dim msgResultado As String = String.Empty
        Dim confGeral As New Comp.GerConfiguracoesUAU

        Try
            Dim blnAdiantamneto As Boolean = False

            resultado.Sucesso = True
            resultado.Continua = True

            ' The setting is compared with "Sim" exactly. When it is on, amounts may exceed an
            ' item's balance, and rows whose item is not in the measurement also receive values.
            Dim PermitirExcedentePorItemMedicao As Boolean = (confGeral.ConsultarConfigGerais("ConfGeral", "WPermitirExcedentePorItemMedicao", "Nao") = "Sim")

            'Colocar valores dos acrescimos e descontos em 0 e somar os saldos
            comandos.AdicionarComando(MontarUpdateZerarValorAdContSiMedTemp(numMedicao))

            ' The reset of both temporary tables runs immediately rather than being queued, so the
            ' reads below see the zeroed values and the restored balances.
            comandos.AdicionarComando(MontarUpdateZerarValorVincAdiantMedTemp(empresa, contrato, numMedicao))
            comandos.ExecutarComandos("#Atualizar tabelas temporarias de adiantamento", True, Nothing)

            Dim _vincAdiantMed As Repositorio.VincAdiantMedicao = BuscarVincAdiantMedTempPorMedicao(empresa, contrato, numMedicao)
            Dim saldoItensMedicao As List(Of DtoSaldoItemMedicao) = MontarListaSaldoItensMedicao(empresa, _
                                                                                                 contrato, numMedicao)

            If Not PermitirExcedentePorItemMedicao Then
                ' Precheck: the sum of every link's unlinked value (Valor_AdMed − ValorVinculado,
                ' each rounded) is compared with the total item balance. Example: links needing
                ' 700 and 500 against item balances totalling 1,000 fail with 1,200 > 1,000, and
                ' no update is made.
                Dim SaldoTotal As Double = Comp.MetodosGerais.ArredN(saldoItensMedicao.Sum(Function(x) x.SaldoItem), 2)
                Dim totalVinculado As Double = 0

                Do Until _vincAdiantMed.DefaultView.EOF
                    'Somar saldo dos adiantamentos em que o valor ainda valida > avincular > ja vinculado
                    totalVinculado += Comp.MetodosGerais.ArredN(_vincAdiantMed.GetColumn("Valor_AdMed") - _vincAdiantMed.GetColumn("ValorVinculado"), 2)

                    'Proximo Registro
                    _vincAdiantMed.MoveNext()
                Loop


                'Validar se o totalVinculado é maior que o saldo total, disparar mensagem caso seja...
                If totalVinculado > SaldoTotal Then
                    msgResultado += "O valor a vincular dos adiantamentos é superior ao saldo disponível dos itens da medição:" & vbCrLf
                    msgResultado = msgResultado & String.Format("Total a vincular em adiantamento: R$ {0}", Format(totalVinculado, "F2")) & vbCrLf
                    msgResultado = msgResultado & String.Format("Total disponível dos itens da medição: R$ {0}", Format(SaldoTotal, "F2")) & vbCrLf

                    resultado.Sucesso = False
                    resultado.Mensagem = msgResultado

                    Return resultado
                End If

                ' The precheck walked the links to EOF, so the cursor is moved back to the first
                ' link before the distribution loop.
                _vincAdiantMed.DefaultView.MoveFirst()
            End If

            Do Until _vincAdiantMed.DefaultView.EOF
                Dim valorNaoVinculadoMedicao As Double = Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(_vincAdiantMed.GetColumn("Valor_AdMed")) - Comp.MetodosGerais.Dbl(_vincAdiantMed.GetColumn("ValorVinculado")), 2)
                ' saldo is the link's remaining balance in the temporary table. Together with the
                ' unlinked value it forms the denominator of the proportion.
                Dim totalSaldoAdiantamento As Double = Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(_vincAdiantMed.GetColumn("saldo")), 2)
                Dim saldoDistribuido As Double = valorNaoVinculadoMedicao

                'Somar saldo dos adiantamentos em que o valor ainda valida > avincular > ja vinculado
                If valorNaoVinculadoMedicao > 0 Then
                    ' The rows considered belong to every advance of the same process as this one,
                    ' as listed by RetornaAdiantVinculado, and are ordered by InsumoPl.
                    Dim adiantamentosVinculados As String = RetornaAdiantVinculado(empresa, _
                                                                                   contrato, _
                                                                                   _vincAdiantMed.GetColumn("NumAdiant_AdMed"))
                    Dim adContraprocessoMaiorSaldo = BuscarAdContSiMedTempPorMedicao(adiantamentosVinculados, EnumOrdenacaoAdContSiMedTemp.InsumoPl)
                    Do Until adContraprocessoMaiorSaldo.DefaultView.EOF
                        'BUSCAR SALDO DO ITEM DE MEDICAO
                        Dim index As Integer = saldoItensMedicao.FindIndex(Function(x) x.ItemContrato = adContraprocessoMaiorSaldo.GetColumn("ItemContrato_AdSiMed"))
                        Dim saldoAdContSiMed As Double = Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(adContraprocessoMaiorSaldo.GetColumn("saldo")), 12)
                        ' Each row's share = unlinked × row balance ÷ (link balance + unlinked).
                        ' Example: unlinked 300, link balance 700 and row balance 400 give 300 ×
                        ' 400 ÷ 1,000 = 120.00. The row balance keeps 12 decimals and the share is
                        ' rounded to 2.
                        Dim saldoARatear As Double = Comp.MetodosGerais.ArredN(CDbl((valorNaoVinculadoMedicao * saldoAdContSiMed) / (totalSaldoAdiantamento + valorNaoVinculadoMedicao)), 2)
                        ' The balance of the row's contract item, or 0 when that item is not in
                        ' the measurement (index −1).
                        Dim valorVinculado As Double = Comp.MetodosGerais.ArredN(If(index > -1, saldoItensMedicao.Item(index).SaldoItem, 0), 2)

                        ' Without excess allowed, a row whose item has no balance left is skipped,
                        ' and a share above the item's balance is cut down to it. The share is
                        ' then capped at what is left of the link's unlinked value, which drops to
                        ' 0 once spent.
                        If valorVinculado > 0 Or PermitirExcedentePorItemMedicao Then
                            If Not PermitirExcedentePorItemMedicao AndAlso saldoARatear > valorVinculado Then
                                saldoARatear = valorVinculado
                            End If

                            If saldoDistribuido > saldoARatear Then
                                saldoDistribuido = Comp.MetodosGerais.ArredN(saldoDistribuido - saldoARatear, 2)
                            Else
                                saldoARatear = saldoDistribuido
                                saldoDistribuido = 0
                            End If

                            ' The in-memory item balance is reduced, so later rows and later links
                            ' see only what is left.
                            If index > -1 Then saldoItensMedicao.Item(index).SaldoItem = Comp.MetodosGerais.ArredN(saldoItensMedicao.Item(index).SaldoItem - saldoARatear, 2)

                            blnAdiantamneto = True
                            ' Both updates are only queued and run together after the loops. The
                            ' same amount is added to the row's value and removed from its
                            ' balance.
                            comandos.AdicionarComando(MontarUpdateAtualizarValorAdContSiMedTemp(saldoARatear, _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("NumAdContSi_AdSiMed"), _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("ItemContrato_AdSiMed"), _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("InsumoPl_AdSiMed")))

                            comandos.AdicionarComando(MontarUpdateAtualizarValorVincAdiantMedTemp(empresa, _
                                                                                                contrato, _
                                                                                                numMedicao, _
                                                                                                saldoARatear, _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("NumAdContSi_AdSiMed")))

                        End If

                        'Proximo Registro
                        adContraprocessoMaiorSaldo.MoveNext()
                    Loop

                    ' A positive remainder means the rows could not absorb the whole value. The
                    ' report gets the link's number and its required, placed and remaining
                    ' amounts.
                    If saldoDistribuido > 0 Then
                        msgResultado = msgResultado & String.Format("Nº Adiantamento: {0}", _vincAdiantMed.GetColumn("NumAdiant_AdMed")) & vbCrLf
                        msgResultado = msgResultado & String.Format("Total a vincular: R$ {0}", Format(valorNaoVinculadoMedicao, "F2")) & vbCrLf
                        msgResultado = msgResultado & String.Format("Valor vinculado: R$ {0}", Format(valorNaoVinculadoMedicao - saldoDistribuido, "F2")) & vbCrLf
                        msgResultado = msgResultado & String.Format("Saldo a vincular: R$ {0}", Format(saldoDistribuido, "F2")) & vbCrLf & vbCrLf
                    End If
                End If

                'Próximo Adiantamento
                _vincAdiantMed.MoveNext()
            Loop


            'Gravar Alterações no Banco de dados caso encontrem algum adiantamento no contrato
            If blnAdiantamneto Then
                ' The queued updates run only when at least one row received a share.
                comandos.ExecutarComandos("#Atualizar Distribuição", True, Nothing)
            End If

            ' Leftovers do not count as failure: Sucesso stays True, while Continua is set to
            ' False and the report is attached.
            If Not String.IsNullOrEmpty(msgResultado) Then
                resultado.Continua = False
                resultado.Mensagem = msgResultado
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as the proportional distribution, except that each per-item advance
    ''' row absorbs its full balance. Rows are taken in ascending order of balance, each capped by
    ''' the item's balance and by the link's remaining value. Resetting the temporary tables is
    ''' optional through blnZerarVlrDistribuido. Amounts that cannot be placed are not reported;
    ''' only the precheck can fail.
    ''' </summary>
    Public Function DistribuirCrescenteFatDiretoMed(empresa As Integer, contrato As Integer, numMedicao As Integer, blnZerarVlrDistribuido As Boolean) As Comp.ResultadoExecucao
        Dim comandos As New ComandosSQLNoQuery
        Dim resultado As New Comp.ResultadoExecucao
        Dim msgResultado As String = String.Empty
        Dim confGeral As New Comp.GerConfiguracoesUAU

        Try
            Dim blnAdiantamneto As Boolean = False

            resultado.Sucesso = True
            resultado.Continua = True

            Dim PermitirExcedentePorItemMedicao As Boolean = (confGeral.ConsultarConfigGerais("ConfGeral", "WPermitirExcedentePorItemMedicao", "Nao") = "Sim")

            If blnZerarVlrDistribuido Then
                'Colocar valores dos acrescimos e descontos em 0 e somar os saldos
                comandos.AdicionarComando(MontarUpdateZerarValorAdContSiMedTemp(numMedicao))

                comandos.AdicionarComando(MontarUpdateZerarValorVincAdiantMedTemp(empresa, contrato, numMedicao))
                ' When blnZerarVlrDistribuido is False the earlier values stay in place, and only
                ' the part of each link not yet on its rows is distributed.
                comandos.ExecutarComandos("#Atualizar tabelas temporarias de adiantamento", True, Nothing)
            End If

            Dim _vincAdiantMed As Repositorio.VincAdiantMedicao = BuscarVincAdiantMedTempPorMedicao(empresa, contrato, numMedicao)
            Dim saldoItensMedicao As List(Of DtoSaldoItemMedicao) = MontarListaSaldoItensMedicao(empresa, _
                                                                                                 contrato, numMedicao)

            If Not PermitirExcedentePorItemMedicao Then
                Dim SaldoTotal As Double = Comp.MetodosGerais.ArredN( _
                                            saldoItensMedicao.Sum(Function(x) x.SaldoItem), 2)
                Dim totalVinculado As Double = 0

                Do Until _vincAdiantMed.DefaultView.EOF
                    'Somar saldo dos adiantamentos em que o valor ainda valida > avincular > ja vinculado
                    totalVinculado += Comp.MetodosGerais.ArredN(_vincAdiantMed.GetColumn("Valor_AdMed") - _vincAdiantMed.GetColumn("ValorVinculado"), 2)

                    'Proximo Registro
                    _vincAdiantMed.MoveNext()
                Loop


                'Validar se o totalVinculado é maior que o saldo total, disparar mensagem caso seja...
                If totalVinculado > SaldoTotal Then
                    msgResultado += "O valor a vincular dos adiantamentos é superior ao saldo disponível dos itens da medição:" & vbCrLf
                    msgResultado = msgResultado & String.Format("Total a vincular em adiantamento: R$ {0}", Format(totalVinculado, "F2")) & vbCrLf
                    msgResultado = msgResultado & String.Format("Total disponível dos itens da medição: R$ {0}", Format(SaldoTotal, "F2")) & vbCrLf

                    resultado.Sucesso = False
                    resultado.Mensagem = msgResultado

                    Return resultado
                End If

                _vincAdiantMed.DefaultView.MoveFirst()
            End If

            Do Until _vincAdiantMed.DefaultView.EOF
                Dim valorNaoVinculadoMedicao As Double = Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(_vincAdiantMed.GetColumn("Valor_AdMed")) - Comp.MetodosGerais.Dbl(_vincAdiantMed.GetColumn("ValorVinculado")), 2)

                'Somar saldo dos adiantamentos em que o valor ainda valida > avincular > ja vinculado
                If valorNaoVinculadoMedicao > 0 Then
                    Dim adiantamentosVinculados As String = RetornaAdiantVinculado(empresa, _
                                                                                   contrato, _
                                                                                   _vincAdiantMed.GetColumn("NumAdiant_AdMed"))
                    ' Ordered by saldo ascending, so the smallest balances are filled first.
                    Dim adContraprocessoMaiorSaldo = BuscarAdContSiMedTempPorMedicao(adiantamentosVinculados, EnumOrdenacaoAdContSiMedTemp.Saldo)
                    Do Until adContraprocessoMaiorSaldo.DefaultView.EOF
                        'BUSCAR SALDO DO ITEM DE MEDICAO
                        Dim index As Integer = saldoItensMedicao.FindIndex(Function(x) x.ItemContrato = adContraprocessoMaiorSaldo.GetColumn("ItemContrato_AdSiMed"))
                        Dim saldoAdContSiMed As Double = Comp.MetodosGerais.ArredN(Comp.MetodosGerais.Dbl(adContraprocessoMaiorSaldo.GetColumn("saldo")), 2)
                        Dim valorVinculado As Double = Comp.MetodosGerais.ArredN(If(index > -1, saldoItensMedicao.Item(index).SaldoItem, 0), 2)

                        If valorVinculado > 0 Or PermitirExcedentePorItemMedicao Then
                            'Validar, se saldoARatear foi maior que a SaldoItemMedicao...
                            If Not PermitirExcedentePorItemMedicao AndAlso saldoAdContSiMed > valorVinculado Then
                                saldoAdContSiMed = valorVinculado
                            End If

                            ' Example: a link needing 500 and rows with balances 200 and 400. The
                            ' first row takes 200, leaving 300; the second takes 300 and the
                            ' remainder becomes 0. Rows reached after that still queue updates of
                            ' 0.00 while their item has balance or excess is allowed.
                            If valorNaoVinculadoMedicao > saldoAdContSiMed Then
                                valorNaoVinculadoMedicao = Comp.MetodosGerais.ArredN(valorNaoVinculadoMedicao - saldoAdContSiMed, 2)
                            Else
                                saldoAdContSiMed = valorNaoVinculadoMedicao
                                valorNaoVinculadoMedicao = 0
                            End If
                            If index > -1 Then saldoItensMedicao.Item(index).SaldoItem = Comp.MetodosGerais.ArredN(saldoItensMedicao.Item(index).SaldoItem - saldoAdContSiMed, 2)

                            blnAdiantamneto = True
                            comandos.AdicionarComando(MontarUpdateAtualizarValorAdContSiMedTemp(saldoAdContSiMed, _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("NumAdContSi_AdSiMed"), _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("ItemContrato_AdSiMed"), _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("InsumoPl_AdSiMed")))

                            comandos.AdicionarComando(MontarUpdateAtualizarValorVincAdiantMedTemp(empresa, _
                                                                                                contrato, _
                                                                                                numMedicao, _
                                                                                                saldoAdContSiMed, _
                                                                                                adContraprocessoMaiorSaldo.GetColumn("NumAdContSi_AdSiMed")))
                        End If

                        'Próximo adiantamento
                        adContraprocessoMaiorSaldo.MoveNext()
                    Loop
                End If

                'Próximo Adiantamento
                _vincAdiantMed.MoveNext()
            Loop


            'Gravar Alterações no Banco de dados caso encontrem algum adiantamento no contrato
            If blnAdiantamneto Then
                comandos.ExecutarComandos("#Atualizar Distribuição", True, Nothing)
            End If

            ' The result carries only the precheck outcome. Continua stays True even when part of
            ' a link could not be placed.
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds the reset for the per-item temporary table: each row of the measurement gets its
    ''' value back into saldo, and its value is set to 0. SQL Server evaluates every right-hand side
    ''' with the values from before the update, so saldo + Valor_AdSiMed adds the old value even
    ''' though the same statement zeroes it.
    ''' </summary>
    Private Function MontarUpdateZerarValorAdContSiMedTemp(numMedicao As Integer) As String
        Dim sql As New StringBuilder
        Dim _geMed As New Comp.GerMedicao

        Try

            sql.AppendLine(String.Format("UPDATE {0} SET Valor_AdSiMed = 0,saldo = saldo + Valor_AdSiMed 
                               WHERE CodMed_AdSiMed =  {1}", _geMed.GetNomeTabelaAdContSIMed(True), numMedicao))

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the measurement's links from the temporary link table named by the component. Each
    ''' link comes with its value, its balance and ValorVinculado, the sum already on its per-item
    ''' rows (0 when it has none).
    ''' </summary>
    Private Function BuscarVincAdiantMedTempPorMedicao(empresa As Integer, contrato As Integer, numMedicao As Integer) As Repositorio.VincAdiantMedicao
        Dim sql As New StringBuilder
        Dim _VincAdiantMed As New Repositorio.VincAdiantMedicao
        Dim _gerMedicao As New Comp.GerMedicao

        Try

            sql.AppendLine(String.Format("SELECT VincAdiant.Valor_AdMed, VincAdiant.NumAdiant_AdMed, VincAdiant.saldo , ISNULL(SUM(AdContSiMed.Valor_AdSiMed),0) as ValorVinculado FROM {0}  VincAdiant
                              LEFT JOIN {1} AdContSiMed
				                     ON AdContSiMed.Empresa_AdSiMed = VincAdiant.Empresa_AdMed
				                       AND AdContSiMed.Contrato_AdSiMed = VincAdiant.Contrato_AdMed
				                       AND AdContSiMed.CodMed_AdSiMed = VincAdiant.CodMed_AdMed
				                       AND AdContSiMed.NumAdiantVinc_AdSiMed = VincAdiant.NumAdiant_AdMed
                                 WHERE Empresa_AdMed = {2}
                                    AND Contrato_AdMed = {3}
                                    AND CodMed_AdMed = {4}
                           GROUP BY VincAdiant.Valor_AdMed, VincAdiant.NumAdiant_AdMed, VincAdiant.saldo", _
                                      _gerMedicao.GetNomeTabelaVincadiantmedicao, _
                                      _gerMedicao.GetNomeTabelaAdContSIMed(True), _
                                      empresa, contrato, numMedicao))

            _VincAdiantMed.loadDefaultView(sql.ToString)

            Return _VincAdiantMed
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Zeroes Valor_AdMed of the measurement's links in #vincadiantmedicao_tmp and sets alterado =
    ''' 1 on each of them.
    ''' </summary>
    Private Function MontarUpdateZerarValorVincAdiantMedTemp(empresa As Integer, contrato As Integer, numMedicao As Integer) As String
        Dim sql As New StringBuilder

        Try

            sql.AppendLine(String.Format("UPDATE #vincadiantmedicao_tmp SET alterado = 1 , Valor_AdMed = 0
                               WHERE Empresa_AdMed = {0}
                                 AND Contrato_AdMed = {1}
                                 AND CodMed_AdMed = {2}", empresa, contrato, numMedicao))

            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a comma-separated list of advance numbers for an SQL IN clause. The given advance
    ''' comes first, followed by every other advance whose AdContSi row shares its work and process
    ''' number. When the advance has no AdContSi row, the list holds only the given number. The
    ''' dictionary keeps each number once.
    ''' </summary>
    Public Function RetornaAdiantVinculado(empresa As Integer, contrato As Integer, numAdiant As Integer) As String
        Dim _geContratos As New Comp.GerContratos
        Dim AdiantamentosVinculados As Dictionary(Of Int32, Int32) = New Dictionary(Of Int32, Int32)
        Try
            Dim AdiantamentosVinculadosStr As String
            Dim adContSi As Repositorio.AdContSi = _geContratos.ConsultarAdContSiPorChaveNumAd(empresa, _
                                                                                               contrato, _
                                                                                               numAdiant)

            If adContSi.RowCount > 0 Then
                adContSi = _geContratos.ConsultarAdContSiPorContratoEProcesso(empresa, _
                                                                              adContSi.GetColumn("Obra_AdSi"), _
                                                                              contrato, _
                                                                              adContSi.GetColumn("NumProc_AdSi"))
            End If

            'Montar string com os adiantamento que geraram esse contraprocesso.
            AdiantamentosVinculados.Add(numAdiant, numAdiant)
            ' Str puts a leading space before non-negative numbers, so Str(12) gives " 12"; the IN
            ' list accepts this.
            AdiantamentosVinculadosStr = Str(numAdiant)

            Do Until adContSi.DefaultView.EOF
                If Not AdiantamentosVinculados.ContainsKey(adContSi.GetColumn("NumAd_AdSi")) Then
                    AdiantamentosVinculados.Add(adContSi.GetColumn("NumAd_AdSi"), adContSi.GetColumn("NumAd_AdSi"))
                    AdiantamentosVinculadosStr &= String.Format(",{0}", Str(adContSi.GetColumn("NumAd_AdSi")))
                End If

                adContSi.MoveNext()
            Loop

            Return AdiantamentosVinculadosStr
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the temporary per-item advance rows of the listed advances, joined to AdContSi.
    ''' numAdiantamentos is inserted as is into the IN list, and the enum chooses ordering by
    ''' InsumoPl or by saldo ascending.
    ''' </summary>
    Private Function BuscarAdContSiMedTempPorMedicao(numAdiantamentos As String, tipoOrdenacao As EnumOrdenacaoAdContSiMedTemp) As Repositorio.AdContSiMed
        Dim sql As New StringBuilder
        Dim _adContSiMed As New Repositorio.AdContSiMed
        Dim _gerMedicao As New Comp.GerMedicao

        Try

            sql.AppendLine(String.Format(" SELECT * FROM {0}
                              INNER JOIN AdContSi ON Num_AdSi = NumAdContSi_AdSiMed
                                 WHERE NumAd_AdSi in ({1})
                                    ORDER BY {2}", _
                                               _gerMedicao.GetNomeTabelaAdContSIMed(True), _
                                               numAdiantamentos, _
                                               If(tipoOrdenacao = EnumOrdenacaoAdContSiMedTemp.InsumoPl, "InsumoPl_AdSiMed", "saldo")))

            _adContSiMed.loadDefaultView(sql.ToString)

            Return _adContSiMed
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the balance query into DTOs whose SaldoItem = Total_Item − ValorVinculado. For
    ''' example, 4 × 250 with 600 already linked gives a balance of 400. The distribution methods
    ''' lower SaldoItem in place.
    ''' </summary>
    Private Function MontarListaSaldoItensMedicao(empresa As Integer, contrato As Integer, numMedicao As Integer) As List(Of DtoSaldoItemMedicao)
        Dim listaSaldoItemMedicao As New List(Of DtoSaldoItemMedicao)
        Dim _itemMedicao As Repositorio.ItensMedicao

        Try
            _itemMedicao = RetornarSaldoItensMedicao(empresa, contrato, numMedicao)

            Do Until _itemMedicao.DefaultView.EOF
                listaSaldoItemMedicao.Add(New DtoSaldoItemMedicao With {.CodMedicao = CType(_itemMedicao.GetColumn("CodMed_Item"), Integer),
                                                                        .NumContrato = CType(_itemMedicao.GetColumn("Contrato_Item"), Integer),
                                                                        .ItemContrato = CType(_itemMedicao.GetColumn("ItensCont_Item"), Integer),
                                                                        .TotalItem = CType(_itemMedicao.GetColumn("Total_Item"), Double),
                                                                        .SaldoItem = CType(_itemMedicao.GetColumn("Total_Item") - _itemMedicao.GetColumn("ValorVinculado"), Double)
                                                                        })

                _itemMedicao.MoveNext()
            Loop

            Return listaSaldoItemMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornarSaldoItensMedicao(empresa As Integer, contrato As Integer, numMedicao As Integer) As Repositorio.ItensMedicao
        Dim _ObjItensMedicao As New Repositorio.ItensMedicao
        Dim strSql As New StringBuilder
        Dim _gerMedicao As New Comp.GerMedicao
        Try
            ' Reads the measurement's items from the session table #itensmedicao_tmp, each with
            ' its total and the sum of the temporary per-item advance values for the same contract
            ' item. Grouping by quantity and price keeps Total_Item = Qtde × PrecoUnit on each
            ' row.
            strSql.AppendLine(String.Format("SELECT CodMed_Item, Contrato_Item, ItensCont_Item, (Qtde_Item*PrecoUnit_Item) As Total_Item, ISNULL(SUM(AdContSiMed.Valor_AdSiMed),0) as ValorVinculado 
                                       FROM #itensmedicao_tmp ItensMed
					                   LEFT JOIN {0} AdContSiMed
				                              ON AdContSiMed.Empresa_AdSiMed = ItensMed.Empresa_Item
				                                AND AdContSiMed.Contrato_AdSiMed = ItensMed.Contrato_Item
				                                AND AdContSiMed.CodMed_AdSiMed = ItensMed.CodMed_Item
				                                AND AdContSiMed.ItemContrato_AdSiMed = ItensMed.ItensCont_Item
                                          WHERE ItensMed.Empresa_Item = {1}
                                             AND ItensMed.Contrato_Item = {2}
                                             AND ItensMed.CodMed_Item = {3}
					                      GROUP BY ItensMed.CodMed_Item, ItensMed.Contrato_Item, ItensMed.ItensCont_Item, ItensMed.Qtde_Item,ItensMed.PrecoUnit_Item", _
                    _gerMedicao.GetNomeTabelaAdContSIMed(True), empresa, contrato, numMedicao))

            _ObjItensMedicao.loadDefaultView(strSql.ToString())

            Return _ObjItensMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the update that moves an amount from a row's balance to its value, keyed by AdContSi
    ''' number, contract item and input. Str always writes a dot as decimal separator, whatever the
    ''' culture, so CAST(... AS NUMERIC(18,2)) can parse it; for example, 120.5 becomes " 120.5".
    ''' </summary>
    Private Function MontarUpdateAtualizarValorAdContSiMedTemp(valorAdSiMed As Double, NumAdContSi As Integer, itemContrato As Integer, insumoPl As String) As String
        Dim sql As New StringBuilder
        Dim _geMed As New Comp.GerMedicao

        Try

            'ADICIONAR VALOR NO ADCONTRASI E REMOVER VALOR DO SALDO
            sql.AppendLine(String.Format("UPDATE {0} SET Valor_AdSiMed =  Valor_AdSiMed + CAST({1}  AS NUMERIC(18,2)),
                                                       saldo = (saldo - CAST({2} AS NUMERIC(18,2)))
                               WHERE NumAdContSi_AdSiMed =  {3}
                                 AND ItemContrato_AdSiMed = {4}
                                 AND InsumoPl_AdSiMed = '{5}'", _geMed.GetNomeTabelaAdContSIMed(True), Str(valorAdSiMed), Str(valorAdSiMed), NumAdContSi, itemContrato, Replace(insumoPl, "'", "''")))
            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the update that adds the amount to Valor_AdMed of the link in #vincadiantmedicao_tmp
    ''' and marks it alterado = 1. The amount goes through Str for the same culture-independent
    ''' decimal point.
    ''' </summary>
    Private Function MontarUpdateAtualizarValorVincAdiantMedTemp(empresa As Integer, contrato As Integer, numMedicao As Integer, valor As Double, NumAdContSi As Integer) As String
        Dim sql As New StringBuilder

        Try

            sql.AppendLine(String.Format(" UPDATE #vincadiantmedicao_tmp SET alterado = 1 , 
                                                              Valor_AdMed = Valor_AdMed +  CAST({0}  AS NUMERIC(18,2))
                               WHERE Empresa_AdMed =  {1}
                                 AND Contrato_AdMed = {2}
                                 AND CodMed_AdMed = {3}
                                 AND NumAdiant_AdMed = {4}", Str(valor), empresa, contrato, numMedicao, NumAdContSi))
            Return sql.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Records whether Dispose has run. The class holds nothing to release, so disposing only sets
    ''' this flag.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Holds one measured contract item's balance during distribution. SaldoItem goes down as
    ''' amounts are assigned, so later rows see only what remains.
    ''' </summary>
    Private Class DtoSaldoItemMedicao
        Public Property CodMedicao As Integer
        Public Property NumContrato As Integer
        Public Property ItemContrato As Integer
        Public Property TotalItem As Double
        Public Property SaldoItem As Double
    End Class

    ''' <summary>
    ''' Chooses how the temporary per-item advance rows are ordered: InsumoPl for the proportional
    ''' distribution, Saldo for the ascending one.
    ''' </summary>
    Private Enum EnumOrdenacaoAdContSiMedTemp
        InsumoPl
        Saldo
    End Enum
#End Region
End Class
