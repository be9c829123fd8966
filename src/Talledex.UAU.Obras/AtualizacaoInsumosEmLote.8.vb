' Validates and normalizes one InsumosGeralModelo item before it is saved. Codes and texts are
' cleaned first. Each field flagged by info.Alterar is then checked for size, allowed values and
' existence in the related registers, and accepted values are rewritten to the registered form.
' Lookups use in-memory collections of existing insumos, composições, unidades, usuários and
' categorias, plus caches kept outside the method that remember each code already looked up, with
' repository objects queried on a miss. Fields that are not being changed are filled from the
' stored insumo record, so rules that link two fields can still be checked, and the outcome is
' returned as a ResultadoExecucao and copied into info.validado.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class AtualizacaoInsumosEmLote

    ''' <summary>
    ''' Runs every check in a fixed order on the same info object and changes it in place. A failing
    ''' check assigns a message to resultado.Mensagem and validation goes on, so later checks still
    ''' run and may assign their own message. The final outcome depends only on Mensagem being empty
    ''' at the end.
    ''' </summary>
    Private Function ValidarDadosInsumosGeral(ByVal info As InsumosGeralModelo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' Repository objects created once per call: tiposVencimento serves both the
        ' purchase-frequency and the how-to-pay lookups, and ComposicoesCmp serves the composition
        ' search for replacements.
        Dim tiposVencimento As New GerTipoVencimento
        Dim ComposicoesCmp As New GerComposicoes
        Dim categorias As New GerCategorias
        Dim CAP As New CAP
        Dim insumosGeral As New InsumosGeral
        ' Shared ADO recordset reused by the grupo-de-insumos and depreciação queries; each query
        ' replaces the previous one.
        Dim rs As Recordset = New RecordsetClass

        Try
            ' Spaces are removed from the code entirely, not just trimmed, so "AB 12" becomes
            ' "AB12" before the length and existence checks. A Nothing code raises here and the
            ' exception is rethrown by the Catch.
            info.codigo = info.codigo.Replace(" ", "")
            info.codigo = TrocarCaracteresEspeciais(info.codigo)
            ' Special characters are replaced in the code, description, user and every unit before
            ' any check, so the length limits below apply to the cleaned text.
            info.descricao = TrocarCaracteresEspeciais(info.descricao)
            info.usuario = Replace(TrocarCaracteresEspeciais(info.usuario), " ", "")

            For Each unidade In info.unidadesInsumo
                unidade.unidade = TrocarCaracteresEspeciais(unidade.unidade)
            Next

            ' The code is mandatory for every item. An empty or over-long code skips the database
            ' read, which leaves insumosGeral as the new object created above.
            If info.codigo <> "" Then
                If info.codigo.Trim.Length > 10 Then
                    resultado.Mensagem = "O código do insumo está em formato inválido, deve ter o tamanho máximo de 10."
                Else
                    info.codigo = info.codigo.Trim
                    ' The stored record for this code is loaded once and reused further down.
                    ' Grupo 0 is allowed only when this record has no rows, and controle, grupo
                    ' and tipoPagamento fall back to its G1G2_ins, Tipo_ins and TPagto_ins columns
                    ' when those fields are not being changed.
                    insumosGeral = gerInsumosGeral.ConsultarInsumosGeralPorChave(info.codigo)
                    ' When Alterar("codigo") is True the code must be new, so it may exist neither
                    ' among composições nor among insumos. When it is False the code identifies an
                    ' existing insumo and must be found in insumosExistentes. Example: code "X1"
                    ' already in insumosExistentes passes with Alterar("codigo") False and fails
                    ' with True.
                    If info.Alterar("codigo") AndAlso composicoesExistentes.Contains(info.codigo) Then
                        resultado.Mensagem = _
                            "O código '" & info.codigo & "' já existe no cadastro de composições."
                    End If
                    If insumosExistentes.Contains(info.codigo) Then
                        If info.Alterar("codigo") Then
                            resultado.Mensagem = _
                                "O código '" & info.codigo & "' já existe no cadastro de insumos."
                        End If
                    ElseIf Not info.Alterar("codigo") Then
                        resultado.Mensagem = _
                            "O código '" & info.codigo & "' não existe no cadastro de insumos."
                    End If
                End If
            Else
                resultado.Mensagem = "Código do insumo não informado."
            End If

            ' The description limit applies to the trimmed text, and only within the limit is the
            ' trimmed value written back, so " Cimento " is stored as "Cimento".
            If info.Alterar("descricao") Then
                If info.descricao <> "" Then
                    If info.descricao.Trim.Length > 255 Then
                        resultado.Mensagem = "A descrição do insumo está em formato inválido, deve ter o tamanho máximo de 255."
                    Else
                        info.descricao = info.descricao.Trim
                    End If
                Else
                    resultado.Mensagem = "Descrição do insumo não informada."
                End If
            End If

            ' Each unit entry is validated on its own. The per-entry flag gates the register
            ' lookup, so a unit with bad flags or an over-long code is never looked up.
            If info.Alterar("unidade") Then
                For Each und In info.unidadesInsumo
                    ' The null-conditional chain keeps a Nothing unit as Nothing. In VB, Nothing
                    ' compares equal to "", so such an entry falls into the 'não informada' branch
                    ' instead of raising.
                    und.unidade = und.unidade?.Replace("\r", "")?.Replace("\n", "")?.Trim()
                    If (und.unidade <> "") Then
                        Dim flag As Boolean = True
                        ' unidadePadrao and unidadeAtiva must each be 0 or 1. CByte of a value
                        ' above 255 or below 0 raises OverflowException, which leaves through the
                        ' Catch instead of producing a message.
                        If (Not {0, 1}.Contains(CByte(und.unidadePadrao))) Then
                            resultado.Mensagem = "Os valores aceitáveis para a informação da unidade padrão são: 0 - Unidade comum ou 1 - Unidade Padrão."
                            flag = False
                        End If
                        If (Not {0, 1}.Contains(CByte(und.unidadeAtiva))) Then
                            resultado.Mensagem = "Os valores aceitáveis para a informação da unidade ativa são: 0 - Unidade ativa ou 1 - Unidade inativa."
                            flag = False
                        End If
                        If (und.unidade.Trim().Length > 5) Then
                            resultado.Mensagem = "O código da unidade está em formato inválido, deve ter o tamanho máximo de 5."
                            flag = False
                        End If
                        If (flag) Then
                            Dim info2 = New UnidadeInfo()
                            Dim existeUnidade As Boolean = True
                            ' The unit is searched first as typed and then with accents removed,
                            ' so a unit typed with an accent still matches a register key stored
                            ' without it. On a hit, info2 receives the register entry.
                            If (Not unidadesExistentes.TryGetValue(und.unidade, info2)) Then
                                Dim pre = RemoverAcentos(und.unidade)
                                If (Not unidadesExistentes.TryGetValue(pre, info2)) Then
                                    existeUnidade = False
                                End If
                            End If

                            If (Not existeUnidade) Then
                                resultado.Mensagem = "A unidade '" & und.unidade & "' informada não existe."
                            Else
                                ' A unit that is inactive in the register (AtInat_Un = 1) cannot
                                ' be sent with unidadeAtiva = 0. An entry that is both padrão (1)
                                ' and flagged 1 in unidadeAtiva is rejected as a padrão unit being
                                ' inactivated at once.
                                If (info2.AtInat_Un = 1 AndAlso und.unidadeAtiva = 0) Then
                                    resultado.Mensagem = "A unidade '" + und.unidade + "' está inativa no cadastro de unidades."
                                Else
                                    If (Not und.unidadePadrao Is Nothing AndAlso und.unidadePadrao = 1 AndAlso (Not und.unidadeAtiva Is Nothing AndAlso und.unidadeAtiva = 1)) Then
                                        resultado.Mensagem = String.Format("A unidade '{0}' está sendo definida como padrão, porém está sendo inativada ao mesmo tempo.", und.unidade)
                                    End If
                                    ' The entry is rewritten to the register's trimmed Cod_Un, so
                                    ' the saved unit uses the register's spelling even when it was
                                    ' matched through the accent-free key.
                                    und.unidade = info2.Cod_Un.Trim()
                                End If
                            End If
                        End If
                    Else
                        resultado.Mensagem = "Unidade do insumo não informada."
                    End If
                Next
            End If

            ' Spaces were already removed from the user code at the start, so only codes of at
            ' most 8 characters after that step are looked up.
            If info.Alterar("usuario") Then
                If info.usuario <> "" Then
                    If info.usuario.Trim.Length > 8 Then
                        resultado.Mensagem = "O usuário '" & info.usuario & "' está em formato inválido, deve ter o tamanho máximo de 8."
                    Else
                        Dim infoUsuario As New UsuariosInfo
                        ' On a miss, infoUsuario stays a new UsuariosInfo, and the 'não existe'
                        ' message depends on its Login_usr being empty.
                        If usuariosExistentes.ContainsKey(info.usuario) Then
                            infoUsuario = usuariosExistentes(info.usuario)
                        End If

                        If String.IsNullOrEmpty(infoUsuario.Login_usr) Then
                            resultado.Mensagem = "O usuário '" & info.usuario & "' informado não existe."
                        Else
                            ' Status_usr = 1 marks an inactive user. An accepted user is stored as
                            ' the register's login in upper case.
                            If infoUsuario.Status_usr = 1 Then
                                resultado.Mensagem = "O usuário '" & info.usuario & "' está inativo."
                            Else
                                info.usuario = infoUsuario.Login_usr.ToUpper
                            End If
                        End If
                    End If
                Else
                    resultado.Mensagem = "Código de usuário não informado."
                End If
            End If

            If info.Alterar("status") Then
                ' The status must be present and be 0 or 1. IsNothing is tested first through
                ' OrElse, so CByte never sees a missing value.
                If IsNothing(info.status) OrElse Not {0, 1}.Contains(CByte(info.status)) Then
                    resultado.Mensagem = "O status informado deve ser 0 - Ativo ou 1 - Inativo"
                End If
            End If


            ' The confirmation flag follows the same present-and-0-or-1 rule as the status.
            If info.Alterar("confirmado") Then
                If IsNothing(info.confirmado) OrElse Not {0, 1}.Contains(CByte(info.confirmado)) Then
                    resultado.Mensagem = "O status de confirmação deve ser informado como 0 - Pendente ou 1 - Confirmado"
                End If
            End If

            If info.Alterar("controlarPrecoMeta") Then
                ' IsNumeric guards CInt, and the absolute value is what gets compared. So -1 is
                ' accepted as if it were 1, while 2 or "abc" are rejected.
                If IsNumeric(info.controlarPrecoMeta) Then
                    If Not {0, 1}.Contains(Math.Abs(CInt(info.controlarPrecoMeta))) Then
                        resultado.Mensagem = "O status de controle de preço meta deve ser informado como 0 para 'Não controla' ou 1 para 'Controla'"
                    End If
                Else
                    resultado.Mensagem = "O status de controle de preço meta deve ser informado como 0 para 'Não controla' ou 1 para 'Controla'"
                End If
            End If

            If info.Alterar("diasDeCompra") Then
                ' Day counts must lie in 0..9999 inclusive: 9999 passes, while 10000 and -1 fail.
                If info.diasDeCompra > 9999 OrElse info.diasDeCompra < 0 Then
                    resultado.Mensagem = "A informação para os dias de compra não é válida, considere valores positivos e não superiores à 9999"
                End If
            End If

            If info.Alterar("diasUtilizacao") Then
                If info.diasUtilizacao > 9999 OrElse info.diasUtilizacao < 0 Then
                    resultado.Mensagem = "A informação para os dias de utilização não é válida, considere valores positivos e não superiores à 9999"
                End If
            End If

            ' numero de compras
            If info.Alterar("numeroDeCompras") Then
                ' The allowed range for the purchase count is 0..200 inclusive.
                If info.numeroDeCompras > 200 OrElse info.numeroDeCompras < 0 Then
                    resultado.Mensagem = "A informação para o número de compras não é válida, considere valores positivos e não superiores à 200"
                End If
            End If

            ' Unlike its neighbours, the delivery-days range is checked whenever a value is
            ' present, whether or not diasEntrega is flagged for change.
            If Not IsNothing(info.diasEntrega) Then
                If info.diasEntrega > 9999 Or info.diasEntrega < 0 Then
                    resultado.Mensagem = "A informação para o número de dias para a entrega não é válida, considere valores positivos e não superiores à 9999"
                End If
            End If

            If info.Alterar("numeroPagamentos") Then
                If info.numeroPagamentos > 200 Or info.numeroPagamentos < 0 Then
                    resultado.Mensagem = "A informação para o número de pagamentos não é válida, considere valores positivos e não superiores à 200"
                End If
            End If

            ' When controle is being changed, an absent value is left alone, and a present one
            ' must be 1 or 2.
            If info.Alterar("controle") Then
                If Not IsNothing(info.controle) Then
                    If Not {1, 2}.Contains(CByte(info.controle)) Then
                        resultado.Mensagem = "A informação para o tipo de controle não é válida, considere os valores: 1 - Controle por quantidade; 2 - Controle por verba"
                    End If
                End If
            Else
                ' When controle is not being changed, the stored G1G2_ins value is copied into
                ' info if the record exists and the column is not empty. The controle/grupo and
                ' controle/tipoPagamento rules below then compare against the saved value.
                ' Appending "" turns a missing column value into empty text for the test.
                If insumosGeral.RowCount > 0 AndAlso insumosGeral.GetColumn("G1G2_ins") & "" <> "" Then
                    info.controle = CByte(insumosGeral.G1G2_ins)
                End If
            End If

            ' controlaEstoque and pagamentoSobre have no absent-value guard, so their values go
            ' straight into CByte.
            If info.Alterar("controlaEstoque") Then
                If Not {0, 1}.Contains(CByte(info.controlaEstoque)) Then
                    resultado.Mensagem = "A informação para o controle de estoque não é válida, considere os valores: 0 - Não controla; 1 - Controla"
                End If
            End If

            If info.Alterar("pagamentoSobre") Then
                If Not {1, 2}.Contains(CByte(info.pagamentoSobre)) Then
                    resultado.Mensagem = "A informação acerca de sobre como será o pagamento não é válida, considere os valores: 1 - Entrega; 2 - Pedido"
                End If
            End If

            If info.Alterar("preco") Then
                ' The price limits are inclusive: 0 and 999999999 both pass.
                If info.preco < 0 OrElse info.preco > 999999999 Then
                    resultado.Mensagem = "O valor informado para o preço do insumo não é válido, considere valores positivos e não superiores à 999999999"
                End If
            End If

            ' A quotation date is checked only when present, and IsDate accepts any text the
            ' runtime can parse as a date.
            If info.Alterar("dataCotacao") AndAlso Not IsNothing(info.dataCotacao) AndAlso Not IsDate(info.dataCotacao) Then
                resultado.Mensagem = "O valor informado para a data de cotação não é válido, considere uma data válida no padrão MM/dd/yyyy"
            End If

            Dim cod_tv As String
            ' frequenciaCompra caches a Boolean per trimmed code. The first item with a given code
            ' runs ConsultarTipoVencimentoPorChave and stores whether a row came back; later items
            ' with the same code read the cache. On success the trimmed text itself is kept, not a
            ' register value.
            If info.Alterar("frequenciaCompra") AndAlso Not IsNothing(info.frequenciaCompra) Then
                cod_tv = info.frequenciaCompra.Trim()
                If cod_tv.Length > 5 Then
                    resultado.Mensagem = "O valor informado para a frequência de compra não é válido, considere o tamanho máximo de 5 caracteres"
                Else
                    Dim pr = False
                    If (Not CacheFreqCompra.TryGetValue(cod_tv, pr)) Then
                        pr = (tiposVencimento.ConsultarTipoVencimentoPorChave(cod_tv).RowCount > 0)
                        CacheFreqCompra(cod_tv) = pr
                    End If
                    If Not pr Then
                        resultado.Mensagem = $"A frequência informada {cod_tv} não está cadastrada no sistema, verifique"
                    Else
                        info.frequenciaCompra = cod_tv
                    End If
                End If
            End If

            ' comoPagar caches the register's Cod_tv per trimmed text, or Nothing when no row
            ' exists. A cached Nothing still counts as a hit, so an unknown code is queried only
            ' once. On success, info.comoPagar takes the register's Cod_tv.
            If info.Alterar("comoPagar") AndAlso Not IsNothing(info.comoPagar) Then
                Dim tipoVencimento As TipoVenc
                Dim pr = info.comoPagar.Trim()
                If pr.Length > 5 Then
                    resultado.Mensagem = "O valor informado para a configuração de como pagar, não é válido, considere o tamanho máximo de 5 caracteres"
                Else
                    Dim cod_tv_c As String = Nothing
                    If Not CacheTipoVenc.TryGetValue(pr, cod_tv_c) Then
                        tipoVencimento = tiposVencimento.ConsultarTipoVencimentoPorChave(pr)
                        cod_tv_c = If(tipoVencimento.RowCount = 0, Nothing, tipoVencimento.Cod_tv)
                        CacheTipoVenc(pr) = cod_tv_c
                    End If
                    If cod_tv_c Is Nothing Then
                        resultado.Mensagem = $"O tipo de vencimento informado sobre como pagar {pr} não está cadastrado no sistema, verifique"
                    Else
                        info.comoPagar = cod_tv_c
                    End If
                End If
            End If

            ' The four CAP fields share one pattern: trimmed text of up to 30 characters, resolved
            ' through ResolverCAP. A result of -1 means not registered, 1 means inactive, and 0
            ' means accepted, with capnia carrying the value to store. Any other result falls
            ' through the Select with no message and no change.
            If info.Alterar("CAP") AndAlso Not String.IsNullOrEmpty(info.CAP) Then
                Dim cap_c = info.CAP.Trim
                If cap_c.Length > 30 Then
                    resultado.Mensagem = "O valor informado para o CAP principal não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    Dim capnia As String = Nothing
                    Select Case ResolverCAP(cap_c, capnia)
                        Case -1
                            resultado.Mensagem = $"O CAP informado {cap_c} não está cadastrado no sistema, verifique"
                        Case 1
                            resultado.Mensagem = $"O CAP informado {cap_c} está inativo no sistema, verifique"
                        Case 0
                            info.CAP = capnia
                    End Select
                End If
            End If

            ' This uses the same ResolverCAP pattern for the application CAP, with its own
            ' messages.
            If info.Alterar("CAPAplicacao") AndAlso Not String.IsNullOrEmpty(info.CAPAplicacao) Then
                Dim cap_c = info.CAPAplicacao.Trim
                If cap_c.Length > 30 Then
                    resultado.Mensagem = "O valor informado para o CAP de aplicação não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    Dim capnia As String = Nothing
                    Select Case ResolverCAP(cap_c, capnia)
                        Case -1
                            resultado.Mensagem = $"O CAP de aplicação informado {cap_c} não está cadastrado no sistema, verifique"
                        Case 1
                            resultado.Mensagem = $"O CAP de aplicação informado {cap_c} está inativo no sistema, verifique"
                        Case 0
                            info.CAPAplicacao = capnia
                    End Select
                End If
            End If

            If info.Alterar("CAPEstorno") AndAlso Not String.IsNullOrEmpty(info.CAPEstorno) Then
                Dim cap_c = info.CAPEstorno.Trim
                If cap_c.Length > 30 Then
                    resultado.Mensagem = "O valor informado para o CAP de estorno não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    Dim capnia As String = Nothing
                    Select Case ResolverCAP(cap_c, capnia)
                        Case -1
                            resultado.Mensagem = $"O CAP de estorno informado {cap_c} não está cadastrado no sistema, verifique"
                        Case 1
                            resultado.Mensagem = $"O CAP de estorno informado {cap_c} está inativo no sistema, verifique"
                        Case 0
                            info.CAPEstorno = capnia
                    End Select
                End If
            End If

            ' The financial-transaction CAP is resolved on its own. When several CAP fields carry
            ' the same text, ResolverCAP is called once for each of them.
            If info.Alterar("CAPTransacaoFinanceira") AndAlso Not String.IsNullOrEmpty(info.CAPTransacaoFinanceira) Then
                Dim cap_c = info.CAPTransacaoFinanceira.Trim
                If cap_c.Length > 30 Then
                    resultado.Mensagem = "O valor informado para o CAP de transação financeira não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    Dim capnia As String = Nothing
                    Select Case ResolverCAP(cap_c, capnia)
                        Case -1
                            resultado.Mensagem = $"O CAP de transação financeira informado {cap_c} não está cadastrado no sistema, verifique"
                        Case 1
                            resultado.Mensagem = $"O CAP de transação financeira informado {cap_c} está inativo no sistema, verifique"
                        Case 0
                            info.CAPTransacaoFinanceira = capnia
                    End Select
                End If
            End If

            ' The financial-movement category is queried directly each time, without a cache. An
            ' existing row that is not inactive (AtInat_cmf <> 1) replaces the typed text with its
            ' Codigo_cmf.
            If info.Alterar("categoriaMovFin") AndAlso Not String.IsNullOrEmpty(info.categoriaMovFin) Then
                Dim catMovFin = New CategoriasDeMovFin
                If info.categoriaMovFin.Trim.Length > 5 Then
                    resultado.Mensagem = "O valor informado para a categoria de movimentação financeira não é válido, considere o tamanho máximo de 5 caracteres"
                Else
                    info.categoriaMovFin = info.categoriaMovFin.Trim
                    catMovFin.ConsultarPorChave(info.categoriaMovFin)
                    If catMovFin.RowCount = 0 Then
                        resultado.Mensagem = $"A categoria de movimentação financeira informada {info.categoriaMovFin} não está cadastrada no sistema, verifique"
                    Else
                        If catMovFin.AtInat_cmf = 1 Then
                            resultado.Mensagem = $"A categoria de movimentação financeira informada {info.categoriaMovFin} está inativa no sistema, verifique"
                        Else
                            info.categoriaMovFin = catMovFin.Codigo_cmf
                        End If
                    End If
                End If
            End If

            ' CEST is loaded by primary key on the trimmed code. A registered active code is
            ' replaced by Codigo_cest, and an inactive one (AtInat_cest = 1) is reported.
            If info.Alterar("CEST") AndAlso Not IsNothing(info.CEST) Then
                If info.CEST.Trim.Length > 7 Then
                    resultado.Mensagem = "O valor informado para o CEST não é válido, considere o tamanho máximo de 7 caracteres e deve conter apenas números"
                Else
                    info.CEST = info.CEST.Trim
                    Dim rowCest = New TabCEST
                    rowCest.LoadByPrimaryKey(info.CEST)
                    If rowCest.RowCount > 0 Then
                        If rowCest.AtInat_cest = 1 Then
                            resultado.Mensagem = "O CEST '" & info.CEST & "' está inativo."
                        Else
                            info.CEST = rowCest.Codigo_cest
                        End If
                    Else
                        resultado.Mensagem = "O código CEST '" & info.CEST & "' não está cadastrado no sistema."
                    End If
                End If
            End If

            ' The fiscal application code may have up to 4 characters in its text form and must
            ' exist. Two independent checks then follow, inactivity (AtInat_api = 1) and Tipo_api
            ' being 1, and both can assign a message for the same code.
            If info.Alterar("aplicacao") AndAlso Not IsNothing(info.aplicacao) Then
                Dim codigoAplicProd As New AplicacaoProdInsumo
                If info.aplicacao.ToString().Trim.Length > 4 Then
                    resultado.Mensagem = $"O valor informado para o código de aplicação fiscal {info.aplicacao} não é válido, considere o tamanho máximo de 4 caracteres"
                Else
                    codigoAplicProd.ConsultarPorChave(info.aplicacao)
                    If codigoAplicProd.RowCount = 0 Then
                        resultado.Mensagem = $"O código de aplicação fiscal informado {info.aplicacao} não está cadastrado no sistema, verifique"
                    Else
                        If codigoAplicProd.AtInat_api = 1 Then
                            resultado.Mensagem = $"O código de aplicação fiscal {info.aplicacao} está inativo, verifique"
                        End If
                        If codigoAplicProd.Tipo_api <> 1 Then
                            resultado.Mensagem = $"O código de aplicação fiscal informado é válido para aplicação de produto, verifique"
                        End If
                    End If
                End If
            End If

            ' Grupo accepts 1 to 5, and 0 is accepted only when the code has no stored insumo
            ' record. Example: grupo 0 for a code not yet saved passes, while the same 0 for an
            ' existing insumo fails.
            If info.Alterar("grupo") Then
                If Not IsNothing(info.grupo) Then
                    If Not {1, 2, 3, 4, 5}.Contains(CByte(info.grupo)) AndAlso Not (info.grupo = 0 And insumosGeral.RowCount = 0) Then
                        resultado.Mensagem = $"O valor informado para a informação referente ao grupo {info.grupo} não é válido, considere os valores: 1 - Mão de obra; 2 - Equipamentos; 3 -Materiais; 4 - Serviços; 5 - Transporte"
                    End If
                End If

                ' When the grupo is absent or not 1 or 2, and calcEncargo is not itself being
                ' changed, calcEncargo is set to 0 through SetValueColumn. The calcEncargo check
                ' below allows a non-zero value only for grupos 1 and 2.
                If (IsNothing(info.grupo) OrElse Not {1, 2}.Contains(CByte(info.grupo))) And Not info.Alterar("calcEncargo") Then
                    info.SetValueColumn("calcEncargo", CByte(0), True)
                End If
            Else
                ' An unchanged grupo falls back to the stored Tipo_ins, which feeds the
                ' grupo/controle and calcEncargo rules below.
                If insumosGeral.RowCount > 0 AndAlso insumosGeral.GetColumn("Tipo_ins") & "" <> "" Then
                    info.grupo = CByte(insumosGeral.Tipo_ins)
                End If
            End If

            ' This cross-field rule is checked when either side changes, and the other side may
            ' come from the stored record. Example: with a stored Tipo_ins of 1, a request
            ' changing only controle to 2 gives grupo 1 with controle 2 and is rejected.
            If info.Alterar("controle") Or info.Alterar("grupo") Then
                If Not IsNothing(info.controle) AndAlso
                   Not IsNothing(info.grupo) AndAlso
                   info.controle = 2 AndAlso
                   info.grupo = 1 Then
                    resultado.Mensagem = "Insumo do grupo 1 - Mão de obra não pode ter o tipo de controle 2 - Verba."
                End If
            End If

            ' A present tipoPagamento must be 0, 1 or 2. When the field is not being changed, the
            ' stored TPagto_ins is copied in instead.
            If info.Alterar("tipoPagamento") Then
                If Not IsNothing(info.tipoPagamento) Then
                    If Not {0, 1, 2}.Contains(CByte(info.tipoPagamento)) Then
                        resultado.Mensagem = $"O valor informado para o tipo de pagamento {info.tipoPagamento} não é válido, considere os valores: 0 - Cotação; 1 - Medição; 2 - Solic. pagamento"
                    End If
                End If
            Else
                If insumosGeral.RowCount > 0 AndAlso insumosGeral.GetColumn("TPagto_ins") & "" <> "" Then
                    info.tipoPagamento = insumosGeral.TPagto_ins
                End If
            End If

            ' Controle 1 together with tipoPagamento 1 is rejected, using the stored value for
            ' whichever side is not being changed.
            If info.Alterar("controle") Or info.Alterar("tipoPagamento") Then
                If Not IsNothing(info.controle) AndAlso
                   Not IsNothing(info.tipoPagamento) AndAlso
                   info.controle = 1 AndAlso
                   info.tipoPagamento = 1 Then

                    resultado.Mensagem = "Insumo com o tipo 1 - Medição não pode ter o tipo de controle 1 - Qtde."
                End If
            End If

            ' calcEncargo must be 0 or 1. A non-zero value also requires a grupo of 1 or 2, which
            ' may be the one copied from the stored record.
            If info.Alterar("calcEncargo") Then
                If Not {0, 1}.Contains(CByte(info.calcEncargo)) Then
                    resultado.Mensagem = $"O valor informado para a informação de cálculo de encargo {info.calcEncargo} não é válido, considere os valores: 0 - Não; 1 - Sim"
                End If

                If info.calcEncargo <> 0 Then
                    If IsNothing(info.grupo) Then
                        resultado.Mensagem = $"O valor para cálculo de encargo só poderá ser atualizado se for informado o grupo"
                    Else
                        If Not {1, 2}.Contains(CByte(info.grupo)) Then
                            resultado.Mensagem = $"Somente insumos de ""1 - Mão de obra"" ou ""2 - Equipamentos"" podem ser configurados como cálculo de encargo"
                        End If
                    End If
                End If
            End If

            If info.Alterar("controlaFVM") AndAlso Not IsNothing(info.controlaFVM) Then
                If Not {True, False}.Contains(CBool(info.controlaFVM)) Then
                    resultado.Mensagem = $"O valor informado para a informação de controle de FVM {info.controlaFVM} não é válido, considere os valores: true ou false"
                End If
            End If

            ' patrimonio must be 0 or 1. With 0, setting any patrimônio-only field is rejected:
            ' non-empty grupoDeInsumos, depreciacao or marcaModelo, or non-zero
            ' rateioParaMecanicos or indicadorUtilBem. With 1, a depreciação is mandatory.
            If info.Alterar("patrimonio") Then
                If Not {0, 1}.Contains(CByte(info.patrimonio)) Then
                    resultado.Mensagem = $"O valor informado para a informação se o insumo é de patrimônio {info.patrimonio} não é válido, considere os valores: 0 - Não; 1 - Sim"
                End If

                If CInt(info.patrimonio) = 0 OrElse IsNothing(info.patrimonio) Then
                    ' VB gives And and AndAlso higher precedence than Or, so each
                    ' present-and-non-zero pair is evaluated as a unit before the Or chain.
                    Dim camposPatrimonio = Not String.IsNullOrEmpty(info.grupoDeInsumos) Or
                        Not String.IsNullOrEmpty(info.depreciacao) Or
                        Not IsNothing(info.rateioParaMecanicos) And info.rateioParaMecanicos <> 0 Or
                        Not IsNothing(info.indicadorUtilBem) AndAlso info.indicadorUtilBem <> 0 Or
                        Not String.IsNullOrEmpty(info.marcaModelo)
                    If camposPatrimonio AndAlso CInt(info.patrimonio) = 0 Then
                        resultado.Mensagem = "As informações referentes ao grupo de insumos, depreciação, rateio para mecânicos, indicador de utilização do bem e marca/modelo só podem ser inseridos para insumos do tipo patrimônio, verifique "
                    End If
                End If

                If CInt(info.patrimonio) = 1 OrElse IsNothing(info.patrimonio) Then
                    If String.IsNullOrEmpty(info.depreciacao) AndAlso CInt(info.patrimonio) = 1 Then
                        resultado.Mensagem = "Para insumos do tipo patrimônio, é necessário definir uma depreciação"
                    End If
                End If
            End If

            ' grupoDeInsumos, depreciação and marca/modelo follow one cached pattern. The trimmed
            ' text is the cache key, the cached value is the register code (or Nothing when the
            ' query found no row), and a found code replaces the typed text.
            If info.Alterar("grupoDeInsumos") Then
                Dim pr = info.grupoDeInsumos.Trim
                If pr.Length > 30 Then
                    resultado.Mensagem = $"O valor informado para a informação de grupo do insumo {info.grupoDeInsumos} não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    Dim cod_cger As String = Nothing
                    If Not CacheGrupoInsumos.TryGetValue(pr, cod_cger) Then
                        rs = gerInsumosGeral.ConsultarGrupoDeInsumosPorChave(pr)
                        ' Fields("Codigo_cger").Value is read straight from the ADO recordset and
                        ' stored as the canonical code.
                        cod_cger = If(rs.RecordCount = 0, Nothing, rs.Fields("Codigo_cger").Value)
                        CacheGrupoInsumos(pr) = cod_cger
                    End If
                    If cod_cger Is Nothing Then
                        resultado.Mensagem = $"O grupo do insumo informado {info.grupoDeInsumos} não está cadastrado no sistema, verifique"
                    Else
                        info.grupoDeInsumos = cod_cger
                    End If
                End If
            End If

            If info.Alterar("depreciacao") Then
                Dim aec = info.depreciacao.Trim
                If aec.Length > 100 Then
                    resultado.Mensagem = $"O valor informado para a informação de depreciação do insumo {info.depreciacao} não é válido, considere o tamanho máximo de 100 caracteres"
                Else
                    Dim cod_dep As String = Nothing
                    If Not CacheDepreciacao.TryGetValue(aec, cod_dep) Then
                        ' A new GerPatrimonio is created for each cache miss to query by
                        ' depreciation code.
                        rs = (New GerPatrimonio()).ConsultarDepreciacaoPorCodigo(aec)
                        cod_dep = If(rs.RecordCount = 0, Nothing, rs.Fields("Cod_dep").Value)
                        CacheDepreciacao(aec) = cod_dep
                    End If
                    If cod_dep Is Nothing Then
                        resultado.Mensagem = $"O código de depreciação do insumo informado {info.depreciacao} não está cadastrado no sistema, verifique"
                    Else
                        info.depreciacao = cod_dep
                    End If
                End If
            End If

            If info.Alterar("rateioParaMecanicos") Then
                ' Rateio must be in 0..100 and a multiple of 5. For example, 15 Mod 5 = 0 passes,
                ' while 12 Mod 5 = 2 fails with the list of allowed percentages.
                If info.rateioParaMecanicos < 0 Or info.rateioParaMecanicos > 100 Then
                    resultado.Mensagem = $"O valor informado para rateio de mecânicos {info.rateioParaMecanicos} não é válido, considere valores positivos e não superiores à 100"
                ElseIf info.rateioParaMecanicos Mod 5 > 0 Then
                    resultado.Mensagem = $"O valor informado para rateio de mecânicos deve ser igual a (0, 5, 10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80, 85, 90, 95 ou 100%). Verifique o valor informado {info.rateioParaMecanicos}."
                End If
            End If

            ' A present indicadorUtilBem must be between 1 and 4.
            If info.Alterar("indicadorUtilBem") AndAlso Not IsNothing(info.indicadorUtilBem) Then
                If Not {1, 2, 3, 4}.Contains(CByte(info.indicadorUtilBem)) Then
                    resultado.Mensagem = $"O valor informado para o indicador de utilização do bem incorporado ao ativo imobilizado {info.indicadorUtilBem} não é válido, considere os valores: 1 - Produção de bens destinados a venda; 2 - Prestação de serviço; 3 - Locação a terceiros; 4 - Outros"
                End If
            End If

            If info.Alterar("marcaModelo") Then
                Dim pr = info.marcaModelo.Trim
                If pr.Length > 30 Then
                    resultado.Mensagem = $"O valor informado para a marca/modelo {info.marcaModelo} não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    Dim codmarc As String = Nothing
                    If Not CacheMarcaModelo.TryGetValue(pr, codmarc) Then
                        Dim marca As New MarcaModelo
                        marca.ConsultarPorChave(pr)
                        ' The marca/modelo cache stores Codigo_marc, or Nothing when no row
                        ' exists, so an unknown brand is queried only once.
                        codmarc = If(marca.RowCount = 0, Nothing, marca.Codigo_marc)
                        CacheMarcaModelo(pr) = codmarc
                    End If
                    If codmarc Is Nothing Then
                        resultado.Mensagem = $"A marca/modelo informado {info.marcaModelo} não está cadastrado no sistema, verifique"
                    Else
                        info.marcaModelo = codmarc
                    End If
                End If
            End If

            ' The daily capacity is stored trimmed and must be at most 5 characters that IsDate
            ' can parse as a time, such as "08:00".
            If info.Alterar("capacidadeDiariaTrabalho") AndAlso Not IsNothing(info.capacidadeDiariaTrabalho) Then
                If info.capacidadeDiariaTrabalho.Trim.Length > 5 Then
                    resultado.Mensagem = $"O valor informado para a capacidade diária de trabalho {info.capacidadeDiariaTrabalho} não é válido, considere o tamanho máximo de 5 caracteres"
                Else
                    info.capacidadeDiariaTrabalho = info.capacidadeDiariaTrabalho.Trim
                    If Not IsDate(info.capacidadeDiariaTrabalho) Then
                        resultado.Mensagem = $"O valor informado para a capacidade diária de trabalho {info.capacidadeDiariaTrabalho} não é válido, considere a informação da data e hora no formado HH:MM"
                    End If
                End If
            End If

            ' The subgrupo is checked for existence only. The cache keeps a Boolean per trimmed
            ' code, and the value in info is left as typed, unlike the fields that take the
            ' register code.
            If info.Alterar("subgrupo") Then
                Dim info_up = info.subgrupo.ToString().Trim
                If info_up.Length > 4 Then
                    resultado.Mensagem = $"O valor informado para o subgrupo {info_up} não é válido, considere o tamanho máximo de 4 caracteres"
                Else
                    Dim valido_sub As Boolean
                    If Not CacheSubGrupo.TryGetValue(info_up, valido_sub) Then
                        Dim gerSubGrupo = New GerSubGrupoPat()
                        Dim subgrupo = gerSubGrupo.ConsultarSubGrupoPatrimonio(GerSubGrupoPat.ConsultarPor.Codigo, info_up)
                        valido_sub = subgrupo.RowCount > 0
                        CacheSubGrupo(info_up) = valido_sub
                    End If
                    If Not valido_sub Then
                        resultado.Mensagem = $"O subgrupo informado {info_up} não está cadastrado no sistema, verifique"
                    End If
                End If
            End If

            If info.Alterar("itemManutencao") Then
                If Not {True, False}.Contains(CBool(info.itemManutencao)) Then
                    resultado.Mensagem = $"O valor informado para o indicador de item de manutenção {info.itemManutencao} não é válido, considere os valores: true ou false"
                Else
                    If CBool(info.itemManutencao) OrElse IsNothing(info.itemManutencao) Then
                        ' An insumo declared as a maintenance item must come with a subgrupo.
                        If IsNothing(info.subgrupo) AndAlso Not IsNothing(info.itemManutencao) Then
                            resultado.Mensagem = "Se for informado que o insumo é item de manutenção, é necessário também informar o subgrupo"
                        End If
                    End If
                End If
            End If

            ' The category lookup uses the categoriasDeInsumosExistentes dictionary. On a miss,
            ' infoCategoria stays a new CategoriasDeInsumoInfo, and the 'não cadastrada' branch
            ' depends on its Codigo_cger being Nothing. An active match replaces the text with
            ' Codigo_cger.
            If info.Alterar("categoriaIns") AndAlso Not String.IsNullOrEmpty(info.categoriaIns) Then
                If info.categoriaIns.Trim.Length > 30 Then
                    resultado.Mensagem = $"O valor informado para a categoria do insumo {info.categoriaIns} não é válido, considere o tamanho máximo de 30 caracteres"
                Else
                    info.categoriaIns = info.categoriaIns.Trim
                    Dim infoCategoria = New CategoriasDeInsumoInfo
                    If categoriasDeInsumosExistentes.ContainsKey(info.categoriaIns) Then
                        infoCategoria = categoriasDeInsumosExistentes(info.categoriaIns)
                    End If

                    If IsNothing(infoCategoria.Codigo_cger) Then
                        resultado.Mensagem = $"A categoria do insumo {info.categoriaIns} não está cadastrada no sistema, verifique"
                    Else
                        If infoCategoria.AtInat_cger = 1 Then
                            resultado.Mensagem = $"A categoria do insumo {info.categoriaIns} está inativa no sistema, verifique"
                        Else
                            info.categoriaIns = infoCategoria.Codigo_cger
                        End If
                    End If
                End If
            End If


            ' Each entry pairs a composition code with the insumo code to put in its place.
            ' Entries that name a composition but no insumo are reported, every named composition
            ' must exist, and every insumo code given must exist and be active.
            If info.Alterar("codigoInsumoSubstituirNasComposicoes") Then
                Dim composicoesEncontradas As List(Of ComposicoesInfo)
                If info.composicoesSubstituir.Count > 0 Then
                    Dim compsEspec = info.composicoesSubstituir.FindAll(Function(x) x.codigoComposicao.Trim <> "" And x.codigoInsumo.Trim = "")
                    If compsEspec.Count > 0 Then
                        resultado.Mensagem = "Foi informado código de composição específico para ter o insumo substituído, porém não foi informado o código do insumo a substituir."
                        resultado.Mensagem = " "
                    End If

                    ' All non-blank composition codes are joined with "', '" into one argument, so
                    ' C1 and C2 become C1', 'C2. The rows found are turned into a list of
                    ' ComposicoesInfo for the existence check that follows.
                    composicoesEncontradas =
                    ComposicoesCmp.ConsultarComposicoesPorChaves(
                        String.Join("', '",
                            info.composicoesSubstituir.FindAll(Function(w) w.codigoComposicao.Trim <> "").Select(Function(x) x.codigoComposicao).ToArray)).GetToList(Of ComposicoesInfo)()

                    ' Each requested composition must match a found Cod_comp, whatever the letter case; a blank
                    ' one stands for every composition, as in the query above.
                    Dim compsNaoExistem = info.composicoesSubstituir.FindAll(Function(x) x.codigoComposicao.Trim <> "" AndAlso Not composicoesEncontradas.Exists(Function(w) w.Cod_comp.ToUpper() = x.codigoComposicao.ToUpper()))
                    ' The missing codes are reported joined with commas, for example C3, C9.
                    If compsNaoExistem.Count > 0 Then
                        resultado.Mensagem = "Os códigos de composições listados abaixo não existem na base de dados:"
                        resultado.Mensagem = String.Format("{0}", String.Join(", ", compsNaoExistem.Select(Function(x) x.codigoComposicao).ToArray))
                    End If

                    ' Every entry with an insumo code is trimmed, limited to 10 characters and
                    ' looked up one by one, without a cache. An active match replaces the code
                    ' with the stored Cod_ins.
                    For Each itemComp In info.composicoesSubstituir
                        If Not String.IsNullOrEmpty(itemComp.codigoInsumo) Then
                            If itemComp.codigoInsumo.Trim.Length > 10 Then
                                resultado.Mensagem = $"O código do insumo '{itemComp.codigoInsumo}' para substituir nas composições está em formato inválido, deve ter o tamanho máximo de 10 caracteres."
                            Else
                                itemComp.codigoInsumo = itemComp.codigoInsumo.Trim
                                Dim insm As New InsumosGeral
                                insm = gerInsumosGeral.ConsultarInsumosGeralPorChave(itemComp.codigoInsumo)
                                ' AtInat_ins = 1 marks an inactive insumo, which cannot be used as
                                ' the replacement.
                                If insm.RowCount > 0 Then
                                    If insm.AtInat_ins = 1 Then
                                        resultado.Mensagem = $"O insumo '{itemComp.codigoInsumo}' para substituir nas composições está inativo."
                                    Else
                                        itemComp.codigoInsumo = insm.Cod_ins
                                    End If
                                Else
                                    resultado.Mensagem = $"O código do insumo '{itemComp.codigoInsumo}' para substituir nas composições não existe no cadastro de insumos gerais."
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            ' The NCM cache stores a status per trimmed code: -1 not registered, 1 inactive, 0
            ' accepted. For example, a code first seen as inactive is cached as 1, so later items
            ' with it are rejected without a new load. Only an accepted code has its trimmed text
            ' written back.
            If info.Alterar("NCM") AndAlso Not String.IsNullOrEmpty(info.NCM) Then
                Dim k = info.NCM.Trim
                Const len = 8
                If k.Length > len Then
                    resultado.Mensagem = $"O código do NCM '{info.NCM}' está em formato inválido, deve ter o tamanho máximo de {len} caracteres."
                Else
                    Dim match = 0
                    If Not CacheNCM.TryGetValue(k, match) Then
                        Dim inf = New TabNCM()
                        inf.LoadByPrimaryKey(k)
                        If inf.RowCount = 0 Then
                            match = -1
                        ElseIf inf.AtInat_ncm = 1 Then
                            match = 1
                        Else
                            match = 0
                        End If
                        CacheNCM(k) = match
                    End If
                    If match = -1 Then
                        resultado.Mensagem = "O código NCM '" & k & "' não está cadastrado no sistema."
                    ElseIf match = 1 Then
                        resultado.Mensagem = "O NCM '" & k & "' está inativo."
                    Else
                        info.NCM = k
                    End If
                End If
            End If

            ' Each of the three delivery percentages is checked when present: the range is 0..100
            ' inclusive, with no more than two decimals.
            If info.Alterar("porcQtdeExcedidaEntrega") Then
                If Not IsNothing(info.porcQtdeExcedidaEntrega) Then
                    If info.porcQtdeExcedidaEntrega > 100 OrElse info.porcQtdeExcedidaEntrega < 0 Then
                        resultado.Mensagem = "Informação inválida para percentual de quantidade excedida na entrega, considere valores positivos e não superiores à 100"
                    End If
                    ' The two-decimal rule compares the value with itself rounded to two places
                    ' away from zero. For example, 10.125 rounds to 10.13 and differs, so it is
                    ' rejected, while 10.12 stays 10.12 and passes.
                    If CDec(Round(CDbl(info.porcQtdeExcedidaEntrega), 2, MidpointRounding.AwayFromZero)) <> CDec(CDbl(info.porcQtdeExcedidaEntrega)) Then
                        resultado.Mensagem = "O percentual de quantidade excedida na entrega deve ter no máximo duas casas decimais"
                    End If
                End If
            End If

            If info.Alterar("porcPrecoExcedidoEntrega") Then
                If Not IsNothing(info.porcPrecoExcedidoEntrega) Then
                    If info.porcPrecoExcedidoEntrega > 100 OrElse info.porcPrecoExcedidoEntrega < 0 Then
                        resultado.Mensagem = "Informação inválida para percentual de preço unitário excedido na entrega, considere valores positivos e não superiores à 100"
                    End If
                    If CDec(Round(CDbl(info.porcPrecoExcedidoEntrega), 2, MidpointRounding.AwayFromZero)) <> CDec(CDbl(info.porcPrecoExcedidoEntrega)) Then
                        resultado.Mensagem = "O percentual de preço unitário excedido na entrega deve ter no máximo duas casas decimais"
                    End If
                End If
            End If

            If info.Alterar("porcPrecoReduzidoEntrega") Then
                If Not IsNothing(info.porcPrecoReduzidoEntrega) Then
                    If info.porcPrecoReduzidoEntrega > 100 OrElse info.porcPrecoReduzidoEntrega < 0 Then
                        resultado.Mensagem = "Informação inválida para percentual de preço unitário reduzido na entrega, considere valores positivos e não superiores à 100"
                    End If
                    If CDec(Round(CDbl(info.porcPrecoReduzidoEntrega), 2, MidpointRounding.AwayFromZero)) <> CDec(CDbl(info.porcPrecoReduzidoEntrega)) Then
                        resultado.Mensagem = "O percentual de preço unitário reduzido na entrega deve ter no máximo duas casas decimais"
                    End If
                End If
            End If

            ' verificacaoSGQ is validated as 0 or 1 (by absolute value) only when flagged, but the
            ' attachment rule below runs whenever a value is present. A value of 1 means a
            ' document must be attached, so criterioVerificacaoSGQ must name a file that exists on
            ' the file system of the running process.
            If Not IsNothing(info.verificacaoSGQ) Then
                If info.Alterar("verificacaoSGQ") Then
                    If IsNumeric(info.verificacaoSGQ) Then
                        If Not {0, 1}.Contains(Math.Abs(CInt(info.verificacaoSGQ))) Then
                            resultado.Mensagem = "O Tipo documento vinculado deve ser informado como 0 para 'Descrever critérios' ou 1 para 'Anexar documento'"
                        End If
                    Else
                        resultado.Mensagem = "O Tipo documento vinculado deve ser informado como 0 para 'Descrever critérios' ou 1 para 'Anexar documento'"
                    End If
                End If
                If Math.Abs(CInt(info.verificacaoSGQ)) = 1 Then
                    If IsNothing(info.criterioVerificacaoSGQ) Then
                        resultado.Mensagem = "O caminho do arquivo de critério de verificação do SGQ não foi informado."
                    Else
                        ' Exists reports False for a file that is missing or cannot be accessed,
                        ' while an empty path makes the FileInfo constructor raise, and the Catch
                        ' rethrows that exception.
                        If Not (New IO.FileInfo(info.criterioVerificacaoSGQ)).Exists Then
                            resultado.Mensagem = "O caminho do arquivo de critério de verificação do SGQ não existe."
                        End If
                    End If
                End If
            End If

            ' The SGQ texts are optional: each one is checked only when flagged and non-empty. It
            ' is limited to 255 characters after trimming (1000 for especificacaoSGQ) and written
            ' back trimmed.
            If info.Alterar("criterioVerificacaoSGQ") AndAlso info.criterioVerificacaoSGQ <> "" Then
                If info.criterioVerificacaoSGQ.Trim.Length > 255 Then
                    resultado.Mensagem = "A descrição do critério de verificação do SGQ está em formato inválido, deve ter o tamanho máximo de 255."
                Else
                    info.criterioVerificacaoSGQ = info.criterioVerificacaoSGQ.Trim
                End If
            End If

            If info.Alterar("especificacaoSGQ") AndAlso info.especificacaoSGQ <> "" Then
                If info.especificacaoSGQ.Trim.Length > 1000 Then
                    resultado.Mensagem = "A descrição especificação do SGQ está em formato inválido, deve ter o tamanho máximo de 1000."
                Else
                    info.especificacaoSGQ = info.especificacaoSGQ.Trim
                End If
            End If

            If info.Alterar("identificacaoSGQ") AndAlso info.identificacaoSGQ <> "" Then
                If info.identificacaoSGQ.Trim.Length > 255 Then
                    resultado.Mensagem = "A descrição da identificação do SGQ está em formato inválido, deve ter o tamanho máximo de 255."
                Else
                    info.identificacaoSGQ = info.identificacaoSGQ.Trim
                End If
            End If

            If info.Alterar("orientacaoSGQ") AndAlso info.orientacaoSGQ <> "" Then
                If info.orientacaoSGQ.Trim.Length > 255 Then
                    resultado.Mensagem = "A descrição da orientação do SGQ está em formato inválido, deve ter o tamanho máximo de 255."
                Else
                    info.orientacaoSGQ = info.orientacaoSGQ.Trim
                End If
            End If

            If info.Alterar("observacaoSGQ") AndAlso info.observacaoSGQ <> "" Then
                If info.observacaoSGQ.Trim.Length > 255 Then
                    resultado.Mensagem = "A descrição da observação do SGQ está em formato inválido, deve ter o tamanho máximo de 255."
                Else
                    info.observacaoSGQ = info.observacaoSGQ.Trim
                End If
            End If

            ' Success is decided only here: Sucesso is the comparison Mensagem = "", so any
            ' message assigned by any check above makes the item invalid.
            resultado.Sucesso = resultado.Mensagem = ""

            ' info.validado mirrors the result on the item itself, so callers holding the model
            ' can tell validated items apart.
            info.validado = resultado.Sucesso

            Return resultado

        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack trace.
            ' Conversion errors, such as an out-of-range CByte, surface here instead of as a
            ' message.
            Throw
        End Try

    End Function

End Class
