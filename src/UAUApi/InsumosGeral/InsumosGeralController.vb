' Exposes Web API endpoints that query, insert and batch-update general supply items (insumos),
' turning request objects into InsumosGeralModelo instances for GerInsumosGeral and
' AtualizacaoInsumosEmLote. Query actions call GerInsumosGeral and serialize the returned DataSet
' or DataTable through Utilitarios. Write actions build their models with the two
' RetornarModeloInsumosGeral overloads. Those overloads pair each column value with a flag from
' VerificaSeValorFoiInformado and attach unit rows through AddUnidadesInsumo. The authenticated
' user name, uppercased, is written into each model. Exceptions inside actions become
' ResponseHandler.ServerError results, and a failed ResultadoExecucao becomes a BadRequest
' carrying its message.
Imports System.Net
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.InsumosGeral

Namespace InsumosGeral

    ''' <summary>
    ''' Every action route below sits under this prefix, with the API version taken from the URL
    ''' segment.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/InsumosGeral")>
    Public Class InsumosGeralController
        Inherits ApiController

        ''' <summary>
        ''' Builds one model per entry of request.listaInsumosAtualizar, in request order, for the
        ''' batch update. For most columns the third argument is the VerificaSeValorFoiInformado
        ''' result, so a value counts as supplied when it is not Nothing, or, where False is passed,
        ''' only when its trimmed text is not blank. A null listaInsumosAtualizar makes the For Each
        ''' throw, and an empty one yields an empty list. The request items themselves are mutated:
        ''' null composition codes and null unit flags are replaced with defaults.
        ''' </summary>
        Private Function RetornarModeloInsumosGeral(request As InsumosGeralAtualizacaoRequest) As List(Of InsumosGeralModelo)
            Try
                Dim retorno As New List(Of InsumosGeralModelo)
                For Each InsumosGeralAtualizar In request.listaInsumosAtualizar
                    Dim _InsumosGeralModelo = New InsumosGeralModelo
                    ' The key column gets a literal False here rather than a helper result, and
                    ' usuarioAlteracao below always comes from AutenticadorHandler, never from the
                    ' request.
                    _InsumosGeralModelo.SetValueColumn("codigo", InsumosGeralAtualizar.codigo, False)
                    ' descricao uses permitirVazio False, so "" or "   " counts as not supplied,
                    ' while fields using the default flag, such as grupo or NCM, count an empty
                    ' string as supplied.
                    _InsumosGeralModelo.SetValueColumn("descricao", InsumosGeralAtualizar.descricao, VerificaSeValorFoiInformado(InsumosGeralAtualizar.descricao, False))
                    _InsumosGeralModelo.SetValueColumn("usuarioAlteracao", AutenticadorHandler.UsuarioAutenticado.ToUpper)
                    ' inativarVincUnidPadraoSubstituida is not checked with
                    ' VerificaSeValorFoiInformado; it always gets the literal flags True and
                    ' False.
                    _InsumosGeralModelo.SetValueColumn("inativarVincUnidPadraoSubstituida", InsumosGeralAtualizar.inativarVincUnidPadraoSubstituida, True, False)

                    _InsumosGeralModelo.SetValueColumn("categoriaIns", InsumosGeralAtualizar.CategoriaDoInsumo, VerificaSeValorFoiInformado(InsumosGeralAtualizar.CategoriaDoInsumo))
                    _InsumosGeralModelo.SetValueColumn("grupo", InsumosGeralAtualizar.grupo, VerificaSeValorFoiInformado(InsumosGeralAtualizar.grupo))
                    _InsumosGeralModelo.SetValueColumn("status", InsumosGeralAtualizar.status, VerificaSeValorFoiInformado(InsumosGeralAtualizar.status))
                    _InsumosGeralModelo.SetValueColumn("NCM", InsumosGeralAtualizar.NCM, VerificaSeValorFoiInformado(InsumosGeralAtualizar.NCM))
                    _InsumosGeralModelo.SetValueColumn("CEST", InsumosGeralAtualizar.CEST, VerificaSeValorFoiInformado(InsumosGeralAtualizar.CEST))
                    _InsumosGeralModelo.SetValueColumn("aplicacao", InsumosGeralAtualizar.aplicacao, VerificaSeValorFoiInformado(InsumosGeralAtualizar.aplicacao))
                    _InsumosGeralModelo.SetValueColumn("controlarPrecoMeta", InsumosGeralAtualizar.controlarPrecoMeta, VerificaSeValorFoiInformado(InsumosGeralAtualizar.controlarPrecoMeta))
                    _InsumosGeralModelo.SetValueColumn("CAP", InsumosGeralAtualizar.CAP, VerificaSeValorFoiInformado(InsumosGeralAtualizar.CAP))
                    _InsumosGeralModelo.SetValueColumn("CAPAplicacao", InsumosGeralAtualizar.CAPAplicacaoMaterial, VerificaSeValorFoiInformado(InsumosGeralAtualizar.CAPAplicacaoMaterial))
                    _InsumosGeralModelo.SetValueColumn("CAPEstorno", InsumosGeralAtualizar.CAPEstorno, VerificaSeValorFoiInformado(InsumosGeralAtualizar.CAPEstorno))
                    _InsumosGeralModelo.SetValueColumn("CAPTransacaoFinanceira", InsumosGeralAtualizar.CAPTransacaoFinanceira, VerificaSeValorFoiInformado(InsumosGeralAtualizar.CAPTransacaoFinanceira))
                    _InsumosGeralModelo.SetValueColumn("categoriaMovFin", InsumosGeralAtualizar.categoriaMovFin, VerificaSeValorFoiInformado(InsumosGeralAtualizar.categoriaMovFin))
                    ' Every dot in preco is replaced by a comma before it is stored, e.g. "12.50"
                    ' becomes "12,50"; a null preco is passed through as Nothing and flagged as
                    ' not supplied.
                    _InsumosGeralModelo.SetValueColumn("preco", If(Not IsNothing(InsumosGeralAtualizar.preco), InsumosGeralAtualizar.preco.Replace(".", ","), InsumosGeralAtualizar.preco), VerificaSeValorFoiInformado(InsumosGeralAtualizar.preco))
                    ' confirmado, calcEncargo, patrimonio and indicadorUtilBem all pass CByte(0)
                    ' as a fourth argument and need non-blank text to count as supplied.
                    _InsumosGeralModelo.SetValueColumn("confirmado", InsumosGeralAtualizar.confirmado, VerificaSeValorFoiInformado(InsumosGeralAtualizar.confirmado, False), CByte(0))
                    _InsumosGeralModelo.SetValueColumn("diasDeCompra", InsumosGeralAtualizar.diasDeCompra, VerificaSeValorFoiInformado(InsumosGeralAtualizar.diasDeCompra))
                    _InsumosGeralModelo.SetValueColumn("diasUtilizacao", InsumosGeralAtualizar.diasUtilizacao, VerificaSeValorFoiInformado(InsumosGeralAtualizar.diasUtilizacao))
                    _InsumosGeralModelo.SetValueColumn("numeroDeCompras", InsumosGeralAtualizar.numeroDeCompras, VerificaSeValorFoiInformado(InsumosGeralAtualizar.numeroDeCompras))
                    _InsumosGeralModelo.SetValueColumn("diasEntrega", InsumosGeralAtualizar.diasEntrega, VerificaSeValorFoiInformado(InsumosGeralAtualizar.diasEntrega))
                    _InsumosGeralModelo.SetValueColumn("numeroPagamentos", InsumosGeralAtualizar.numeroPagamentos, VerificaSeValorFoiInformado(InsumosGeralAtualizar.numeroPagamentos))
                    _InsumosGeralModelo.SetValueColumn("tipoPagamento", InsumosGeralAtualizar.tipoPagamento, VerificaSeValorFoiInformado(InsumosGeralAtualizar.tipoPagamento))
                    _InsumosGeralModelo.SetValueColumn("controle", InsumosGeralAtualizar.controle, VerificaSeValorFoiInformado(InsumosGeralAtualizar.controle))
                    _InsumosGeralModelo.SetValueColumn("controlaEstoque", InsumosGeralAtualizar.controlaEstoque, VerificaSeValorFoiInformado(InsumosGeralAtualizar.controlaEstoque))
                    _InsumosGeralModelo.SetValueColumn("pagamentoSobre", InsumosGeralAtualizar.pagamentoSobre, VerificaSeValorFoiInformado(InsumosGeralAtualizar.pagamentoSobre))
                    _InsumosGeralModelo.SetValueColumn("dataCotacao", InsumosGeralAtualizar.dataCotacao, VerificaSeValorFoiInformado(InsumosGeralAtualizar.dataCotacao))
                    _InsumosGeralModelo.SetValueColumn("frequenciaCompra", InsumosGeralAtualizar.frequenciaCompra, VerificaSeValorFoiInformado(InsumosGeralAtualizar.frequenciaCompra, False))
                    _InsumosGeralModelo.SetValueColumn("comoPagar", InsumosGeralAtualizar.comoPagar, VerificaSeValorFoiInformado(InsumosGeralAtualizar.comoPagar, False))
                    _InsumosGeralModelo.SetValueColumn("calcEncargo", InsumosGeralAtualizar.calcEncargo, VerificaSeValorFoiInformado(InsumosGeralAtualizar.calcEncargo, False), CByte(0))
                    _InsumosGeralModelo.SetValueColumn("controlaFVM", InsumosGeralAtualizar.controlaFVM, VerificaSeValorFoiInformado(InsumosGeralAtualizar.controlaFVM))

                    ' From patrimonio down to subgrupo every column uses permitirVazio False, so
                    ' blank text counts as not supplied.
                    _InsumosGeralModelo.SetValueColumn("patrimonio", InsumosGeralAtualizar.patrimonio, VerificaSeValorFoiInformado(InsumosGeralAtualizar.patrimonio, False), CByte(0))
                    _InsumosGeralModelo.SetValueColumn("depreciacao", InsumosGeralAtualizar.depreciacao, VerificaSeValorFoiInformado(InsumosGeralAtualizar.depreciacao, False))
                    _InsumosGeralModelo.SetValueColumn("grupoDeInsumos", InsumosGeralAtualizar.grupoDeInsumos, VerificaSeValorFoiInformado(InsumosGeralAtualizar.grupoDeInsumos, False))
                    _InsumosGeralModelo.SetValueColumn("rateioParaMecanicos", InsumosGeralAtualizar.rateioParaMecanicos, VerificaSeValorFoiInformado(InsumosGeralAtualizar.rateioParaMecanicos, False))
                    _InsumosGeralModelo.SetValueColumn("indicadorUtilBem", InsumosGeralAtualizar.indicadorUtilBem, VerificaSeValorFoiInformado(InsumosGeralAtualizar.indicadorUtilBem, False), CByte(0))
                    _InsumosGeralModelo.SetValueColumn("capacidadeDiariaTrabalho", InsumosGeralAtualizar.capacidadeDiariaTrabalho, VerificaSeValorFoiInformado(InsumosGeralAtualizar.capacidadeDiariaTrabalho, False))
                    _InsumosGeralModelo.SetValueColumn("marcaModelo", InsumosGeralAtualizar.marcaModelo, VerificaSeValorFoiInformado(InsumosGeralAtualizar.marcaModelo, False))
                    _InsumosGeralModelo.SetValueColumn("subgrupo", InsumosGeralAtualizar.subgrupo, VerificaSeValorFoiInformado(InsumosGeralAtualizar.subgrupo, False))
                    ' itemManutencao always gets both flag arguments as False, whatever the
                    ' request holds; the insert path instead omits the third argument and passes
                    ' only False as the fourth.
                    _InsumosGeralModelo.SetValueColumn("itemManutencao", InsumosGeralAtualizar.itemManutencao, False, False)

                    'Insumos Fornecedor
                    _InsumosGeralModelo.SetValueColumn("porcQtdeExcedidaEntrega", If(Not IsNothing(InsumosGeralAtualizar.porcQtdeExcedidaEntrega), InsumosGeralAtualizar.porcQtdeExcedidaEntrega.Replace(".", ","), InsumosGeralAtualizar.porcQtdeExcedidaEntrega), VerificaSeValorFoiInformado(InsumosGeralAtualizar.porcQtdeExcedidaEntrega))
                    ' The same dot-to-comma conversion as preco applies to the three delivery
                    ' tolerance percentages, e.g. "5.5" becomes "5,5".
                    _InsumosGeralModelo.SetValueColumn("porcPrecoExcedidoEntrega", If(Not IsNothing(InsumosGeralAtualizar.porcPrecoExcedidoEntrega), InsumosGeralAtualizar.porcPrecoExcedidoEntrega.Replace(".", ","), InsumosGeralAtualizar.porcPrecoExcedidoEntrega), VerificaSeValorFoiInformado(InsumosGeralAtualizar.porcPrecoExcedidoEntrega))
                    _InsumosGeralModelo.SetValueColumn("porcPrecoReduzidoEntrega", If(Not IsNothing(InsumosGeralAtualizar.porcPrecoReduzidoEntrega), InsumosGeralAtualizar.porcPrecoReduzidoEntrega.Replace(".", ","), InsumosGeralAtualizar.porcPrecoReduzidoEntrega), VerificaSeValorFoiInformado(InsumosGeralAtualizar.porcPrecoReduzidoEntrega))

                    ' The SGQ text columns keep the default permitirVazio True, so an empty string
                    ' is flagged as supplied.
                    _InsumosGeralModelo.SetValueColumn("verificacaoSGQ", InsumosGeralAtualizar.verificacaoSGQ, VerificaSeValorFoiInformado(InsumosGeralAtualizar.verificacaoSGQ))
                    _InsumosGeralModelo.SetValueColumn("criterioVerificacaoSGQ", InsumosGeralAtualizar.criterioVerificacaoSGQ, VerificaSeValorFoiInformado(InsumosGeralAtualizar.criterioVerificacaoSGQ))
                    _InsumosGeralModelo.SetValueColumn("especificacaoSGQ", InsumosGeralAtualizar.especificacaoSGQ, VerificaSeValorFoiInformado(InsumosGeralAtualizar.especificacaoSGQ))
                    _InsumosGeralModelo.SetValueColumn("identificacaoSGQ", InsumosGeralAtualizar.identificacaoSGQ, VerificaSeValorFoiInformado(InsumosGeralAtualizar.identificacaoSGQ))
                    _InsumosGeralModelo.SetValueColumn("orientacaoSGQ", InsumosGeralAtualizar.orientacaoSGQ, VerificaSeValorFoiInformado(InsumosGeralAtualizar.orientacaoSGQ))
                    _InsumosGeralModelo.SetValueColumn("observacaoSGQ", InsumosGeralAtualizar.observacaoSGQ, VerificaSeValorFoiInformado(InsumosGeralAtualizar.observacaoSGQ))

                    ' Units are attached after the scalar columns; AddUnidadesInsumo handles a
                    ' null or empty list.
                    AddUnidadesInsumo(InsumosGeralAtualizar.unidadesInsumo, _InsumosGeralModelo)
                    ' A Nothing ComposicoesSubstituir skips the whole block. An empty list still
                    ' runs the defaulting below but adds nothing and does not mark
                    ' codigoInsumoSubstituirNasComposicoes for change.
                    If Not IsNothing(InsumosGeralAtualizar.ComposicoesSubstituir) Then
                        If InsumosGeralAtualizar.ComposicoesSubstituir.Count <> 0 Then
                            _InsumosGeralModelo.MarcaPraAlterar("codigoInsumoSubstituirNasComposicoes", True)
                        End If
                        If IsNothing(InsumosGeralAtualizar.codigoInsumoSubstituirNasComposicoes) Then
                            ' A null substitution code is replaced with String.Empty on the
                            ' request object itself, so every AddComposicaoSubstituir call
                            ' receives a string; that one code is paired with each listed
                            ' composition.
                            InsumosGeralAtualizar.codigoInsumoSubstituirNasComposicoes = String.Empty
                        End If
                        For Each composicao In InsumosGeralAtualizar.ComposicoesSubstituir
                            ' A null composition code is likewise turned into String.Empty, so a
                            ' list of two entries where the second code is null adds the pairs
                            ' (code, first) and (code, "").
                            If IsNothing(composicao.codigoComposicao) Then
                                composicao.codigoComposicao = String.Empty
                            End If
                            _InsumosGeralModelo.AddComposicaoSubstituir(InsumosGeralAtualizar.codigoInsumoSubstituirNasComposicoes, composicao.codigoComposicao)
                        Next
                    End If

                    ' Each model is added only after its units and compositions are attached, so
                    ' the returned list holds complete models in the same order as
                    ' listaInsumosAtualizar.
                    retorno.Add(_InsumosGeralModelo)
                Next

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Marks the unidade column for change only when the list has at least one entry, then adds
        ''' each unit with its unidade, unidadePadrao and unidadeAtiva values. Nothing is a no-op.
        ''' Missing flags are written back as CByte(0) on the request item before AddUnidadeInsumo
        ''' is called, so the model never receives a null flag. Both model builders use it.
        ''' </summary>
        Private Sub AddUnidadesInsumo(unidadesInsumo As List(Of Models.InsumosGeral.UnidadeInsumo), modelo As InsumosGeralModelo)
            Try
                If Not IsNothing(unidadesInsumo) Then
                    If unidadesInsumo.Count <> 0 Then
                        modelo.MarcaPraAlterar("unidade", True)
                    End If
                    For Each itemUnidade In unidadesInsumo
                        If IsNothing(itemUnidade.unidadePadrao) Then itemUnidade.unidadePadrao = CByte(0)
                        If IsNothing(itemUnidade.unidadeAtiva) Then itemUnidade.unidadeAtiva = CByte(0)
                        modelo.AddUnidadeInsumo(itemUnidade.unidade, itemUnidade.unidadePadrao, itemUnidade.unidadeAtiva)
                    Next
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the single model for InserirInsumosGeral. Unlike the update path, codigo,
        ''' descricao, usuario and dataCadastro are passed True unconditionally. Several fields such
        ''' as grupo, NCM, CAP and CategoriaDoInsumo use permitirVazio False here, so a blank string
        ''' is not supplied on insert but is supplied on update.
        ''' </summary>
        Private Function RetornarModeloInsumosGeral(request As InsumosGeralRequest) As InsumosGeralModelo
            Try
                Dim _InsumosGeralModelo = New InsumosGeralModelo
                _InsumosGeralModelo.SetValueColumn("codigo", request.codigo, True)
                _InsumosGeralModelo.SetValueColumn("descricao", request.descricao, True)

                ' The insert model stores the creator under usuario, whereas the update model uses
                ' usuarioAlteracao.
                _InsumosGeralModelo.SetValueColumn("usuario", AutenticadorHandler.UsuarioAutenticado.ToUpper, True)
                _InsumosGeralModelo.SetValueColumn("aplicacao", request.Aplicacao, VerificaSeValorFoiInformado(request.Aplicacao))
                ' calcEncargo, confirmado, controlarPrecoMeta, itemManutencao, patrimonio and
                ' rateioParaMecanicos omit the third argument, leaving it at SetValueColumn's own
                ' default. Each passes an explicit fourth value instead of consulting
                ' VerificaSeValorFoiInformado.
                _InsumosGeralModelo.SetValueColumn("calcEncargo", request.calcEncargo, , CByte(0))
                _InsumosGeralModelo.SetValueColumn("CAP", request.CAP, VerificaSeValorFoiInformado(request.CAP, False))
                _InsumosGeralModelo.SetValueColumn("capacidadeDiariaTrabalho", request.capacidadeDiariaTrabalho, VerificaSeValorFoiInformado(request.capacidadeDiariaTrabalho))
                _InsumosGeralModelo.SetValueColumn("CAPEstorno", request.CAPEstorno, VerificaSeValorFoiInformado(request.CAPEstorno, False))
                _InsumosGeralModelo.SetValueColumn("CAPAplicacao", request.CAPAplicacaoMaterial, VerificaSeValorFoiInformado(request.CAPAplicacaoMaterial, False))
                _InsumosGeralModelo.SetValueColumn("CAPTransacaoFinanceira", request.CAPTransacaoFinanceira, VerificaSeValorFoiInformado(request.CAPTransacaoFinanceira, False))
                _InsumosGeralModelo.SetValueColumn("categoriaIns", request.CategoriaDoInsumo, VerificaSeValorFoiInformado(request.CategoriaDoInsumo, False))
                _InsumosGeralModelo.SetValueColumn("categoriaMovFin", request.categoriaMovFin, VerificaSeValorFoiInformado(request.categoriaMovFin, False))
                _InsumosGeralModelo.SetValueColumn("CEST", request.CEST, VerificaSeValorFoiInformado(request.CEST))
                _InsumosGeralModelo.SetValueColumn("comoPagar", request.comoPagar, VerificaSeValorFoiInformado(request.comoPagar, False))
                _InsumosGeralModelo.SetValueColumn("confirmado", request.confirmado, , CByte(0))
                _InsumosGeralModelo.SetValueColumn("controlaFVM", request.controlaFVM, VerificaSeValorFoiInformado(request.controlaFVM))
                _InsumosGeralModelo.SetValueColumn("controlarPrecoMeta", request.controlarPrecoMeta, , False)
                _InsumosGeralModelo.SetValueColumn("controle", request.controle, VerificaSeValorFoiInformado(request.controle))
                _InsumosGeralModelo.SetValueColumn("dataCotacao", request.dataCotacao, VerificaSeValorFoiInformado(request.dataCotacao))
                _InsumosGeralModelo.SetValueColumn("depreciacao", request.depreciacao, VerificaSeValorFoiInformado(request.depreciacao, False))
                _InsumosGeralModelo.SetValueColumn("diasDeCompra", request.diasDeCompra, VerificaSeValorFoiInformado(request.diasDeCompra))
                _InsumosGeralModelo.SetValueColumn("diasEntrega", request.diasEntrega, VerificaSeValorFoiInformado(request.diasEntrega))
                _InsumosGeralModelo.SetValueColumn("diasUtilizacao", request.diasUtilizacao, VerificaSeValorFoiInformado(request.diasUtilizacao))
                _InsumosGeralModelo.SetValueColumn("controlaEstoque", request.controlaEstoque, VerificaSeValorFoiInformado(request.controlaEstoque))
                _InsumosGeralModelo.SetValueColumn("frequenciaCompra", request.frequenciaCompra, VerificaSeValorFoiInformado(request.frequenciaCompra, False))
                _InsumosGeralModelo.SetValueColumn("grupo", request.grupo, VerificaSeValorFoiInformado(request.grupo, False), CByte(0))
                _InsumosGeralModelo.SetValueColumn("grupoDeInsumos", request.grupoDeInsumos, VerificaSeValorFoiInformado(request.grupoDeInsumos, False))
                _InsumosGeralModelo.SetValueColumn("indicadorUtilBem", request.indicadorUtilBem, VerificaSeValorFoiInformado(request.indicadorUtilBem, False), CByte(0))
                _InsumosGeralModelo.SetValueColumn("itemManutencao", request.itemManutencao, , False)
                _InsumosGeralModelo.SetValueColumn("marcaModelo", request.marcaModelo, VerificaSeValorFoiInformado(request.marcaModelo, False))
                _InsumosGeralModelo.SetValueColumn("NCM", request.NCM, VerificaSeValorFoiInformado(request.NCM, False))
                _InsumosGeralModelo.SetValueColumn("numeroDeCompras", request.numeroDeCompras, VerificaSeValorFoiInformado(request.numeroDeCompras))
                _InsumosGeralModelo.SetValueColumn("numeroPagamentos", request.numeroPagamentos, VerificaSeValorFoiInformado(request.numeroPagamentos))
                _InsumosGeralModelo.SetValueColumn("pagamentoSobre", request.pagamentoSobre, VerificaSeValorFoiInformado(request.pagamentoSobre))
                _InsumosGeralModelo.SetValueColumn("patrimonio", request.patrimonio, , CByte(0))
                ' Unlike the update path, preco is passed as received, with no dot-to-comma
                ' conversion.
                _InsumosGeralModelo.SetValueColumn("preco", request.preco, VerificaSeValorFoiInformado(request.preco))
                _InsumosGeralModelo.SetValueColumn("rateioParaMecanicos", request.rateioParaMecanicos, , 0.0)
                _InsumosGeralModelo.SetValueColumn("status", request.status, VerificaSeValorFoiInformado(request.status))
                _InsumosGeralModelo.SetValueColumn("subgrupo", request.subgrupo, VerificaSeValorFoiInformado(request.subgrupo, False))
                _InsumosGeralModelo.SetValueColumn("tipoPagamento", request.tipoPagamento, VerificaSeValorFoiInformado(request.tipoPagamento))
                ' Now.Date keeps only the server's local calendar date, dropping the time of day.
                _InsumosGeralModelo.SetValueColumn("dataCadastro", Now.Date, True)

                ' A single request.unidade is used only when no unidadesInsumo list was sent. It
                ' becomes a one-entry list with unidadePadrao 1 and unidadeAtiva 0, so
                ' AddUnidadesInsumo then marks unidade for change. If both are sent, the list wins
                ' and request.unidade is ignored.
                If Not IsNothing(request.unidade) And IsNothing(request.unidadesInsumo) Then
                    request.unidadesInsumo = {New Models.InsumosGeral.UnidadeInsumo() With {.unidade = request.unidade, .unidadeAtiva = 0, .unidadePadrao = 1}}.ToList
                End If

                AddUnidadesInsumo(request.unidadesInsumo, _InsumosGeralModelo)
                Return _InsumosGeralModelo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns False for Nothing. Otherwise it returns True, unless permitirVazio is False and
        ''' the value's trimmed ToString is empty. Examples: Nothing gives False; "  " gives True
        ''' with the default and False with permitirVazio False; an Integer 0 gives True in both
        ''' cases because its text is "0".
        ''' </summary>
        Private Function VerificaSeValorFoiInformado(value As Object, Optional permitirVazio As Boolean = True) As Boolean
            Try
                Dim _VerificaSeValorFoiInformado As Boolean = Not IsNothing(value)

                If _VerificaSeValorFoiInformado Then
                    If Not permitirVazio Then
                        _VerificaSeValorFoiInformado = value.ToString.Trim <> ""
                    End If
                End If

                Return _VerificaSeValorFoiInformado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Parses item_manutencao and patrimonio as integers and converts them to the
        ''' FiltroPorItemManutencao and FiltroPorPatrimonio types before querying by code,
        ''' description and subgroup. The whole DataSet is returned as JSON. A missing or
        ''' non-numeric filter value makes Integer.Parse throw, which the Catch turns into a
        ''' server-error response rather than a BadRequest.
        ''' </summary>
        <Integracao>
        <Route("ConsultarInsumosGeral")>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar insumos geral", GetType(Data.DataSet))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarInsumosGeral(request As ConsultarInsumosGeralRequest) As IHttpActionResult
            Dim _GerInsumosGeral As New GerInsumosGeral

            Try
                Dim itemManutencao As Talledex.UAU.Comp.FiltroPorItemManutencao = Integer.Parse(request.item_manutencao)
                Dim patrimonio As Talledex.UAU.Comp.FiltroPorPatrimonio = Integer.Parse(request.patrimonio)

                ' GetDataSet is called on the query result and the whole DataSet, not only its
                ' first table, is serialized.
                Return Utilitarios.RetornaDataSetJson(_GerInsumosGeral.ConsultarInsumosGeral(request.codigo_insumo, request.descricao_insumo, request.codigosub_grupo, itemManutencao, patrimonio).GetDataSet)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Looks up one item by codigo and returns the first table of the result. When at least one
        ''' row came back, the unit from ConsultarUnidInsumoGeral replaces the Unid_ins value of the
        ''' first row, but only if that lookup gave non-empty text. No rows means the empty table is
        ''' returned with OK.
        ''' </summary>
        <Integracao>
        <Route("ConsultarInsumosGeralPorChave")>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar insumos geral por chave", GetType(Data.DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarInsumosGeralPorChave(request As InsumosGeralRequest) As IHttpActionResult
            Try
                Dim _GerInsumosGeral As New GerInsumosGeral
                Dim _DataTable As New DataTable

                ' Only Tables(0) is kept; an empty result table skips the unit lookup below.
                _DataTable = _GerInsumosGeral.ConsultarInsumosGeralPorChave(request.codigo).GetDataSet.Tables(0)

                If _DataTable.Rows.Count > 0 Then
                    ' The lookup result is converted to String and compared with "", and in Visual
                    ' Basic a Nothing string compares equal to "", so both Nothing and empty text
                    ' leave Unid_ins unchanged.
                    Dim UnidInsGeral = CType(_GerInsumosGeral.ConsultarUnidInsumoGeral(request.codigo), String)

                    If UnidInsGeral <> "" Then
                        _DataTable.Rows(0).Item("Unid_ins") = UnidInsGeral
                    End If
                End If

                Return Utilitarios.RetornaDataTableJson(_DataTable)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Passes the description fragment straight to ConsultarInsumosGeralPorDescricao and
        ''' returns the first table of its DataSet as JSON; any exception becomes a server-error
        ''' response.
        ''' </summary>
        <Integracao>
        <Route("ConsultarInsumosGeralPorDescricao")>
        <SwaggerResponse(HttpStatusCode.OK, "Consultar insumos pela parte da descrição.", GetType(Data.DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ConsultarInsumosGeralPorDescricao(request As InsumosGeralPorDescricaoRequest) As IHttpActionResult
            Try
                Dim _GerInsumosGeral As New GerInsumosGeral

                Return Utilitarios.RetornaDataTableJson(_GerInsumosGeral.ConsultarInsumosGeralPorDescricao(request.Descricao).GetDataSet.Tables(0))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Inserts a single item. The request becomes one model through the InsumosGeralRequest
        ''' overload and is passed to GravarInsumosGeral without a user argument. A successful
        ''' result returns an empty 200, while a failed one returns BadRequest with
        ''' resultado.Mensagem.
        ''' </summary>
        <Integracao>
        <Route("InserirInsumosGeral")>
        <SwaggerResponse(HttpStatusCode.OK, "Inserir insumos geral", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function InserirInsumosGeral(request As InsumosGeralRequest) As IHttpActionResult
            Try
                Dim _AtualizacaoInsumosEmLote As New AtualizacaoInsumosEmLote
                Dim resultado As New ResultadoExecucao

                resultado = _AtualizacaoInsumosEmLote.GravarInsumosGeral(RetornarModeloInsumosGeral(request))

                If resultado.Sucesso Then
                    Return Ok()
                Else
                    Return ResponseHandler.BadRequest(resultado.Mensagem)
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Batch update: every entry in listaInsumosAtualizar becomes a model, and the whole list
        ''' is saved in one GravarInsumosGeral call together with the uppercased authenticated user.
        ''' Unlike insert, a success also returns resultado.Mensagem in the 200 body. An exception
        ''' while building the models, such as a null list, becomes a server error before
        ''' GravarInsumosGeral is called.
        ''' </summary>
        <Integracao>
        <Route("AtualizarInsumosGeral")>
        <SwaggerResponse(HttpStatusCode.OK, "Manutenção de insumos geral", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AtualizarInsumosGeral(request As InsumosGeralAtualizacaoRequest) As IHttpActionResult
            Try
                Dim _AtualizacaoInsumosEmLote As New AtualizacaoInsumosEmLote
                Dim resultado As New ResultadoExecucao

                resultado = _AtualizacaoInsumosEmLote.GravarInsumosGeral(RetornarModeloInsumosGeral(request), AutenticadorHandler.UsuarioAutenticado.ToUpper)
                If resultado.Sucesso Then
                    Return Ok(resultado.Mensagem)
                Else
                    Return ResponseHandler.BadRequest(resultado.Mensagem)
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class

End Namespace
