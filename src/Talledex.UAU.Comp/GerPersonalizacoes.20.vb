' Checks whether a set of selected units can be combined with the units already present for one
' product, but only when the company's multi-ownership setting is enabled. Both sets arrive as
' UnidadeDetalhe objects and are turned into UnidadeDetalheInfo lists. Each list is split by the
' IndFisica_udt flag into physical units and fraction units. A fraction names its physical parent
' in NumUnidFisica_udt, which is matched against the parent's NumPer_udt. Which rule applies
' depends on whether existing units already use the product and how many of them are physical, and
' every outcome is returned in one ResultadoExecucao.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAU.Repositorio
Imports UAU.BoletoRegistroOnLine
Imports UAU.Dal.Contracts.Services
Imports UAU.Infra.Contracts.Services
Imports UAU.Infra.WcfHelpers
Imports UAU.Comp.Services.Contracts.WMS
Imports UAU.Comp.Services
Imports UAU.TeldeLin
Imports UAU.GestaoArmazenamentos
Imports UAU.Comp.Helper
Imports UAU.Infra
Imports UAU.Repositorio.Financeiro
Imports UAU.Dal.Contracts
Imports UAU.ContratosVendas
Imports UAU.Pagamentos
Imports CI = UAU.Comp.Services.Contracts.IntegracaoComerciais

Partial Public Class GerPersonalizacoes

    Inherits _GerPersonalizacoes

    Implements IDisposable

    ''' <summary>
    ''' Sucesso starts True and turns False only when the setting is "2" and a rule fails. With any
    ''' other enabled value, a failed rule only adds a message and returns at once, so the caller
    ''' sees a warning while Sucesso stays True.
    ''' </summary>
    Public Function ValidarUnidadeMultiPropriedade(unidadeSelecionada As UnidadeDetalhe, unidadeExistente As UnidadeDetalhe, produtoSelecionado As Integer) As ResultadoExecucao

        Try

            Dim retorno As New ResultadoExecucao
            Dim utilConfigUAU As New Comp.GerConfiguracoesUAU
            Dim isMultiPropriedade As String
            Dim unidadesSelecionadas As New List(Of UnidadeDetalheInfo)
            Dim unidadesExistentes As New List(Of UnidadeDetalheInfo)
            Dim unidadeSelFisica As New List(Of UnidadeDetalheInfo)
            Dim unidadeExFisica As New List(Of UnidadeDetalheInfo)
            Dim unidadeSelNaoFisica As New List(Of UnidadeDetalheInfo)
            Dim unidadeExNaoFisica As New List(Of UnidadeDetalheInfo)
            Dim unidadeVinculada As New List(Of UnidadeDetalheInfo)

            retorno.Sucesso = True
            ' The setting is read for the company of the selected unit. A value of "0" skips every
            ' check and goes straight to the final return with success.
            isMultiPropriedade = utilConfigUAU.ConsultaConfigEmpresa(unidadeSelecionada.Empresa_udt, "WMultiPropriedadeUnidade", "")

            If isMultiPropriedade <> "0" Then

                unidadesSelecionadas = unidadeSelecionada.GetToList(Of UnidadeDetalheInfo)()

                ' An empty existing set is not converted and stays an empty list, so it behaves as
                ' if no unit exists and the Else branch below is taken.
                If unidadeExistente.RowCount > 0 Then
                    unidadesExistentes = unidadeExistente.GetToList(Of UnidadeDetalheInfo)()
                End If

                ' Units of other products are left out of every count below. The first branch
                ' compares the selection against existing units of the product, and the Else
                ' branch judges the selection on its own.
                If unidadesExistentes.Any(Function(unid) unid.Prod_udt = produtoSelecionado) Then

                    'Trazendo as unidades físicas de selecionada e de existentes
                    unidadeSelFisica.AddRange(unidadesSelecionadas.Where(Function(unid) CBolI(unid.IndFisica_udt) AndAlso unid.Prod_udt = produtoSelecionado).Select(Function(unid) unid))
                    unidadeExFisica.AddRange(unidadesExistentes.Where(Function(unid) CBolI(unid.IndFisica_udt) AndAlso unid.Prod_udt = produtoSelecionado).Select(Function(unid) unid))

                    'Trazendo as unidades não físicas de selecionada e de existentes
                    unidadeSelNaoFisica.AddRange(unidadesSelecionadas.Where(Function(unid) Not CBolI(unid.IndFisica_udt) AndAlso unid.Prod_udt = produtoSelecionado).Select(Function(unid) unid))
                    unidadeExNaoFisica.AddRange(unidadesExistentes.Where(Function(unid) Not CBolI(unid.IndFisica_udt) AndAlso unid.Prod_udt = produtoSelecionado).Select(Function(unid) unid))

                    ' Physical counts are compared with all units of the product, so this holds
                    ' only when neither set contains a fraction.
                    If unidadeSelFisica.Count = unidadesSelecionadas.Where(Function(unid) unid.Prod_udt = produtoSelecionado).Count _
                        And unidadeExFisica.Count = unidadesExistentes.Where(Function(unid) unid.Prod_udt = produtoSelecionado).Count Then

                        retorno.Sucesso = True
                        Return retorno

                    ElseIf unidadeExFisica.Count = 1 Then
                        ' With exactly one existing physical unit, every selected fraction must
                        ' point to it. For example, if that unit has NumPer_udt 10 and the
                        ' selected fractions name parents 10 and 12, one fraction is counted and
                        ' the message is raised.
                        Dim unidadeSelFraca = unidadeSelNaoFisica.Where(Function(unid) unid.NumUnidFisica_udt <> unidadeExFisica.First().NumPer_udt)
                        Dim unidadeFraca = unidadeSelFraca.Count
                        If unidadeFraca > 0 Then
                            If isMultiPropriedade = "2" Then
                                retorno.Sucesso = False
                            End If
                            retorno.AddMensagem("Existem unidades selecionadas com o tipo ''1 - Fração'', que não pertencem a nenhuma unidade física já selecionada.")
                            Return retorno
                        End If

                    ElseIf unidadeExFisica.Count > 1 Then

                        ' The join yields one row per fraction whose parent is also in the
                        ' selection. Equal counts mean every selected fraction has its parent
                        ' selected too, and no further check is made.
                        unidadeVinculada.AddRange(From unid In unidadeSelFisica
                                                  Join uniEx In unidadeSelNaoFisica
                                                  On unid.NumPer_udt Equals uniEx.NumUnidFisica_udt
                                                  Select uniEx)

                        If unidadeVinculada.Count <> unidadeSelNaoFisica.Count Then

                            ' These matches are appended to the earlier ones, so the list now
                            ' covers fractions whose parent is selected or already exists.
                            unidadeVinculada.AddRange(From unid In unidadeExFisica
                                                      Join uniEx In unidadeSelNaoFisica
                                                      On unid.NumPer_udt Equals uniEx.NumUnidFisica_udt
                                                      Select uniEx)

                            ' Because the list still holds the first join's matches, it is empty
                            ' only when no selected fraction matched any selected or existing
                            ' physical unit.
                            If unidadeVinculada.Count = 0 Then

                                If isMultiPropriedade = "2" Then
                                    retorno.Sucesso = False
                                End If
                                retorno.AddMensagem("Existem unidades selecionadas com o tipo ''1 - Fração'', que não pertencem a nenhuma unidade física já selecionada.")
                                Return retorno

                            End If

                        End If

                    ElseIf unidadeExNaoFisica.Count > 0 Then

                        ' This branch is reached only when no existing unit of the product is
                        ' physical. A selected physical unit passes when at least one existing
                        ' fraction names it as parent.
                        If unidadeSelFisica.Count > 0 Then

                            'Verificando se as unidades selecionadas que são físicas , existem unidades Fração filhas entre as unidades já existentes no sistema
                            unidadeVinculada.AddRange(From unid In unidadeSelFisica
                                                      Join uniEx In unidadeExNaoFisica
                                                      On unid.NumPer_udt Equals uniEx.NumUnidFisica_udt
                                                      Select uniEx)

                            If unidadeVinculada.Count = 0 Then

                                If isMultiPropriedade = "2" Then
                                    retorno.Sucesso = False
                                End If
                                retorno.AddMensagem("Existem unidades selecionadas com o tipo ''1 - Física'', que não é pai de nenhuma unidade fração já existente.")
                                Return retorno

                            End If

                        Else

                            ' With only fractions selected, at least one must share a parent with
                            ' an existing fraction. For example, a selected parent of 7 against
                            ' existing parents 7 and 9 passes.
                            unidadeVinculada.AddRange(From unid In unidadeSelNaoFisica
                                                      Join uniEx In unidadeExNaoFisica
                                                      On unid.NumUnidFisica_udt Equals uniEx.NumUnidFisica_udt
                                                      Select uniEx)

                            If unidadeVinculada.Count = 0 Then

                                If isMultiPropriedade = "2" Then
                                    retorno.Sucesso = False
                                End If
                                retorno.AddMensagem("Existem unidades selecionadas com o tipo ''1 - fração'', que não tem o mesmo pai das unidades fração já existentes.")
                                Return retorno

                            End If

                        End If

                    End If

                Else

                    'Verificando se a seleção tem apenas unidades físicas, caso tenha pode seguir o processo normalmente
                    unidadeSelFisica.AddRange(unidadesSelecionadas.Where(Function(unid) CBolI(unid.IndFisica_udt) AndAlso unid.Prod_udt = produtoSelecionado).Select(Function(unid) unid))

                    ' No unit of this product exists yet. A selection made only of physical units
                    ' is accepted, and so is a selection with no unit of the product, since 0
                    ' equals 0.
                    If unidadeSelFisica.Count = unidadesSelecionadas.Where(Function(unid) unid.Prod_udt = produtoSelecionado).Count Then

                        retorno.Sucesso = True
                        Return retorno

                    End If

                    'Carregar as unidades não físicas selecionadas
                    unidadeSelNaoFisica.AddRange(unidadesSelecionadas.Where(Function(unid) Not CBolI(unid.IndFisica_udt) AndAlso unid.Prod_udt = produtoSelecionado).Select(Function(unid) unid))

                    ' This condition is true when the selection for the product holds only
                    ' fractions.
                    If unidadeSelNaoFisica.Count = unidadesSelecionadas.Where(Function(unid) unid.Prod_udt = produtoSelecionado).Count Then

                        'Verificando se todas as unidades fração possuem a mesma unidade física pai, para caso não, jogar uma validação
                        unidadeVinculada.AddRange(unidadeSelNaoFisica.GroupBy(Function(x) x.NumUnidFisica_udt).Select(Function(x) x.First()).ToList())

                        ' GroupBy keeps one fraction per distinct parent, so the count is the
                        ' number of different parents. For example, fractions under parents 4, 4
                        ' and 5 give two entries and fail.
                        If unidadeVinculada.Count > 1 Then

                            If isMultiPropriedade = "2" Then
                                retorno.Sucesso = False
                            End If
                            retorno.AddMensagem("Existem unidades selecionadas com o tipo ''1 - Fração'', que não possuem a mesma unidade física pai.")
                            Return retorno

                        End If

                        retorno.Sucesso = True
                        Return retorno

                    End If

                    ' In a mixed selection, each selected fraction must have its parent among the
                    ' selected physical units. A fraction whose parent lies outside the selection
                    ' lowers the match count below the fraction count.
                    unidadeVinculada.AddRange(From unid In unidadeSelFisica
                                              Join uniEx In unidadeSelNaoFisica On unid.NumPer_udt Equals uniEx.NumUnidFisica_udt
                                              Select uniEx)

                    If unidadeVinculada.Count <> unidadeSelNaoFisica.Count Then

                        If isMultiPropriedade = "2" Then
                            retorno.Sucesso = False
                        End If
                        retorno.AddMensagem("Existem unidades selecionadas com o tipo ''1 - Fração'', que estão sendo selecionadas, com outras unidades pai.")
                        Return retorno

                    End If

                End If

            End If

            ' This return is reached when the setting is "0" or when no branch above returned,
            ' leaving Sucesso True and no message.
            Return retorno

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace, so
            ' callers receive the original error unchanged.
            Throw
        End Try

    End Function

End Class
