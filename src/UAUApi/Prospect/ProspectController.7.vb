' Turns prospect request models into repository rows for the billing address, commercial address,
' interest, product and neighbourhood interest lists, and phones, and exposes two query endpoints.
' Each Preenche builder copies fields one at a time and calls SetColumnNull for any field the
' request leaves empty, so the column is stored as null rather than as a default value. The
' prospect number comes from the caller. The Ajusta helpers work on records that are already
' built: one copies the creation date and user from the stored prospect on updates, and the other
' clears commercial-address fields for one combination of prospect type and company flag. The
' builders rethrow any exception unchanged, and the two query endpoints pass filters to
' Comp.GerProspect and return its data as JSON or as a code/description list.
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Common
Imports UAUApi.Models.Prospect
Imports Talledex.UAU
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web
Imports UAUApi.Models.Cidade
Imports System.Web.Http.Description

Namespace Prospect
    Partial Public Class ProspectController
        Inherits System.Web.Http.ApiController

#Region "Métodos"

        'Método que preenche os dados de cadastro de endereco de cobrança do prospect.
        Private Function PreencheDadosProspectEnderecoCobranca(ByVal prospectEnderecoCobranca As ProspectEndereco, ByVal numeroProspect As Integer) As Repositorio.ProspectEnderecoInfo
            ' The record is created before the Try so the same instance is filled in either branch
            ' and returned; a missing billing address still yields a row carrying only the
            ' prospect number and type.
            Dim prospectEnderecoInfo As New Repositorio.ProspectEnderecoInfo
            Try
                ' With no billing address sent, only NumPpt_pend and Tipo_pend are set, and
                ' Tipo_pend is 1, the same default used below when tipoEndereco is missing. The
                ' other columns keep whatever the new ProspectEnderecoInfo starts with.
                If IsNothing(prospectEnderecoCobranca) Then
                    prospectEnderecoInfo.NumPpt_pend = numeroProspect
                    prospectEnderecoInfo.Tipo_pend = 1

                Else

                    With prospectEnderecoInfo
                        .NumPpt_pend = numeroProspect
                        ' Each numeric code (city, neighbourhood, street) is either copied or
                        ' explicitly nulled, so a missing code is stored as null and never as
                        ' zero.
                        If prospectEnderecoCobranca.numeroCidade.Equals(Nothing) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumCid_pend)
                        Else
                            .NumCid_pend = prospectEnderecoCobranca.numeroCidade
                        End If

                        If prospectEnderecoCobranca.numeroBairro.Equals(Nothing) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumBrr_pend)
                        Else
                            .NumBrr_pend = prospectEnderecoCobranca.numeroBairro
                        End If

                        If prospectEnderecoCobranca.numeroLogradouro.Equals(Nothing) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumLogr_pend)
                        Else
                            .NumLogr_pend = prospectEnderecoCobranca.numeroLogradouro
                        End If

                        ' A missing tipoEndereco falls back to 1, the billing default, so the row
                        ' always has a type.
                        If prospectEnderecoCobranca.tipoEndereco.Equals(Nothing) Then
                            .Tipo_pend = 1
                        Else
                            .Tipo_pend = prospectEnderecoCobranca.tipoEndereco
                        End If

                        ' String.IsNullOrEmpty treats both Nothing and "" as absent, so an empty
                        ' text field is stored as null rather than as an empty string.
                        If String.IsNullOrEmpty(prospectEnderecoCobranca.logradouro) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.Endereco_pend)
                        Else
                            .Endereco_pend = prospectEnderecoCobranca.logradouro
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoCobranca.bairro) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.Bairro_pend)
                        Else
                            .Bairro_pend = prospectEnderecoCobranca.bairro
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoCobranca.cidade) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.Cidade_pend)
                        Else
                            .Cidade_pend = prospectEnderecoCobranca.cidade
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoCobranca.uf) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.UF_pend)
                        Else
                            ' The state is upper-cased before storing, so "sp" is saved as "SP".
                            ' The commercial builder copies uf as it arrives.
                            .UF_pend = prospectEnderecoCobranca.uf.ToUpper
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoCobranca.cep) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.CEP_pend)
                        Else
                            .CEP_pend = prospectEnderecoCobranca.cep
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoCobranca.numero) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumEnd_pend)
                        Else
                            .NumEnd_pend = prospectEnderecoCobranca.numero
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoCobranca.complemento) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.ComplEndereco_pend)
                        Else
                            .ComplEndereco_pend = prospectEnderecoCobranca.complemento
                        End If

                        If String.IsNullOrEmpty(prospectEnderecoCobranca.referencia) Then
                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.ReferEnd_pend)
                        Else
                            .ReferEnd_pend = prospectEnderecoCobranca.referencia
                        End If

                        ' A billing address never carries company data, so the owner flag and all
                        ' company columns are nulled regardless of input.
                        .SetColumnNull(prospectEnderecoInfo.ColumnNames.Proprio_pend)
                        .SetColumnNull(prospectEnderecoInfo.ColumnNames.CodEmp_pend)
                        .SetColumnNull(prospectEnderecoInfo.ColumnNames.NomeEmp_pend)
                        .SetColumnNull(prospectEnderecoInfo.ColumnNames.TipoEndEmp_pend)

                    End With

                End If

                Return prospectEnderecoInfo

            Catch ex As Exception
                ' A bare Throw rethrows the original exception with its stack trace intact, so the
                ' caller sees the real failure point.
                Throw
            End Try
        End Function

        'Método que preenche os dados de cadastro de endereco comercial do prospect.
        Private Function PreencheDadosProspectEnderecoComercial(ByVal prospectEnderecoComercial As ProspectEndereco, ByVal prospect As Models.Prospect.Prospect) As Repositorio.ProspectEnderecoInfo
            Dim prospectEnderecoInfo As New Repositorio.ProspectEnderecoInfo
            Try
                ' The commercial address is built only when naturezaJuridica is 0. For any other
                ' value the method returns Nothing, and callers must handle a Nothing result.
                If prospect.naturezaJuridica = 0 Then
                    ' With no commercial address sent, the row defaults to Tipo_pend 2 and
                    ' TipoEndEmp_pend 1, the same company flag value that
                    ' AjustaInformacoesProspectEnderecoComercialInfo checks when it clears address
                    ' columns.
                    If IsNothing(prospectEnderecoComercial) Then
                        prospectEnderecoInfo.NumPpt_pend = prospect.numeroProspect
                        prospectEnderecoInfo.Tipo_pend = 2
                        prospectEnderecoInfo.TipoEndEmp_pend = 1
                    Else

                        With prospectEnderecoInfo
                            .NumPpt_pend = prospect.numeroProspect
                            ' A missing tipoEndereco falls back to 2, the commercial default,
                            ' mirroring the billing builder's fallback to 1.
                            If prospectEnderecoComercial.tipoEndereco.Equals(Nothing) Then
                                .Tipo_pend = 2
                            Else
                                .Tipo_pend = prospectEnderecoComercial.tipoEndereco
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.logradouro) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.Endereco_pend)
                            Else
                                .Endereco_pend = prospectEnderecoComercial.logradouro
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.bairro) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.Bairro_pend)
                            Else
                                .Bairro_pend = prospectEnderecoComercial.bairro
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.cidade) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.Cidade_pend)
                            Else
                                .Cidade_pend = prospectEnderecoComercial.cidade
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.uf) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.UF_pend)
                            Else
                                ' Unlike the billing builder, the state is stored exactly as sent,
                                ' with no upper-casing.
                                .UF_pend = prospectEnderecoComercial.uf
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.cep) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.CEP_pend)
                            Else
                                .CEP_pend = prospectEnderecoComercial.cep
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.numero) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumEnd_pend)
                            Else
                                .NumEnd_pend = prospectEnderecoComercial.numero
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.complemento) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.ComplEndereco_pend)
                            Else
                                .ComplEndereco_pend = prospectEnderecoComercial.complemento
                            End If

                            If String.IsNullOrEmpty(prospectEnderecoComercial.referencia) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.ReferEnd_pend)
                            Else
                                .ReferEnd_pend = prospectEnderecoComercial.referencia
                            End If

                            If prospectEnderecoComercial.numeroCidade.Equals(Nothing) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumCid_pend)
                            Else
                                .NumCid_pend = prospectEnderecoComercial.numeroCidade
                            End If

                            If prospectEnderecoComercial.numeroBairro.Equals(Nothing) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumBrr_pend)
                            Else
                                .NumBrr_pend = prospectEnderecoComercial.numeroBairro
                            End If

                            If prospectEnderecoComercial.numeroLogradouro.Equals(Nothing) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.NumLogr_pend)
                            Else
                                .NumLogr_pend = prospectEnderecoComercial.numeroLogradouro
                            End If

                            ' A missing empresaEstaCadastrada becomes 0 through GetValueOrDefault.
                            ' This value drives the company-code rule that follows.
                            .TipoEndEmp_pend = prospectEnderecoComercial.empresaEstaCadastrada.GetValueOrDefault()

                            ' The company code is stored only when one was sent and
                            ' TipoEndEmp_pend is not 0. For example, codigoEmpresa 15 with
                            ' empresaEstaCadastrada Nothing gives TipoEndEmp_pend 0, so
                            ' CodEmp_pend is nulled and the 15 is dropped. Or evaluates both
                            ' sides, so both checks always run.
                            If (prospectEnderecoComercial.codigoEmpresa.Equals(Nothing) Or prospectEnderecoInfo.TipoEndEmp_pend = 0) Then
                                .SetColumnNull(prospectEnderecoInfo.ColumnNames.CodEmp_pend)
                            Else
                                .CodEmp_pend = prospectEnderecoComercial.codigoEmpresa
                            End If

                            .SetColumnNull(prospectEnderecoInfo.ColumnNames.Proprio_pend)
                            ' The company name is copied directly, with no empty check, so it is
                            ' stored as sent even when a company code is also present.
                            .NomeEmp_pend = prospectEnderecoComercial.nomeEmpresa 'Somente se a empresa não estiver cadastrada
                        End With

                    End If
                Else
                    ' Returning Nothing here, instead of an empty record, signals that no
                    ' commercial address applies to this prospect.
                    prospectEnderecoInfo = Nothing
                End If
                Return prospectEnderecoInfo
            Catch ex As Exception
                Throw
            End Try
        End Function

        'Método que preenche os dados de cadastro de interesse do prospect.
        Private Function PreencheDadosInteresseProspect(ByVal prospectInteresse As ProspectInteresse, ByVal numeroProspect As Integer, ByVal login As String) As Repositorio.ProspectInteresseInfo
            Try
                Dim prospectInteresseInfo As Repositorio.ProspectInteresseInfo
                ' A missing interest gives Nothing rather than an empty record, so callers can
                ' skip saving the interest.
                If IsNothing(prospectInteresse) Then
                    prospectInteresseInfo = Nothing
                Else
                    prospectInteresseInfo = New Repositorio.ProspectInteresseInfo

                    With prospectInteresseInfo
                        ' A missing numeroInteresse becomes 0, which the Num_ppi > 0 test below
                        ' treats as a new interest.
                        .Num_ppi = prospectInteresse.numeroInteresse.GetValueOrDefault()
                        .NumPpt_ppi = numeroProspect
                        ' Both price bounds default to 0 when missing and are rounded to two
                        ' places with Math.Round's default to-even midpoint rule, so a Decimal
                        ' 100.125 becomes 100.12 and 100.135 becomes 100.14.
                        .PrecoIni_ppi = Math.Round(prospectInteresse.faixaPrecoInicial.GetValueOrDefault(), 2)
                        .PrecoFim_ppi = Math.Round(prospectInteresse.faixaPrecoFinal.GetValueOrDefault(), 2)
                        .TipoImovel_ppi = prospectInteresse.interessadoEm
                        .Obs_ppi = prospectInteresse.observacao
                        ' The login passed in by the caller is recorded as the registering user,
                        ' not any user named in the request body.
                        .UsrCad_ppi = login

                        ' A missing creation date, or one equal to the midnight default literal,
                        ' is replaced by Today. Any other date goes through FormatDateTime
                        ' ShortDate, which keeps only its date portion.
                        If prospectInteresse.dataCadastro.Equals(Nothing) OrElse prospectInteresse.dataCadastro = "#12:00:00 AM#" Then
                            .DataCad_ppi = Today
                        Else
                            .DataCad_ppi = FormatDateTime(prospectInteresse.dataCadastro, DateFormat.ShortDate)
                        End If

                        ' Only an existing interest (Num_ppi above 0) keeps the status, the
                        ' status-change user and date, and the attachment count from the request.
                        ' A new one starts with status 0, no attachments and nulled change fields,
                        ' so a client cannot preset them on creation.
                        If .Num_ppi > 0 Then
                            If String.IsNullOrEmpty(prospectInteresse.usuarioQueAlterouStatus) Then
                                .SetColumnNull(prospectInteresseInfo.ColumnNames.UsrAltStatus_ppi)
                            Else
                                ' The status-change user is stored upper-cased, so "maria" and
                                ' "MARIA" are saved alike.
                                .UsrAltStatus_ppi = prospectInteresse.usuarioQueAlterouStatus.ToUpper
                            End If

                            If prospectInteresse.dataQueAlterouStatus.Equals(Nothing) Then
                                .SetColumnNull(prospectInteresseInfo.ColumnNames.DataAltStatus_ppi)
                            Else
                                .DataAltStatus_ppi = FormatDateTime(prospectInteresse.dataQueAlterouStatus, DateFormat.ShortDate)
                            End If
                            .Status_ppi = prospectInteresse.status.GetValueOrDefault()
                            .Anexos_ppi = prospectInteresse.anexos.GetValueOrDefault()
                        Else
                            .SetColumnNull(prospectInteresseInfo.ColumnNames.UsrAltStatus_ppi)
                            .SetColumnNull(prospectInteresseInfo.ColumnNames.DataAltStatus_ppi)
                            .Status_ppi = 0
                            .Anexos_ppi = 0
                        End If

                        ' Room, suite and garage counts are each copied when present and nulled
                        ' otherwise, so an unanswered count is stored as null, not as zero.
                        If prospectInteresse.qtdeDeQuartos.Equals(Nothing) Then
                            .SetColumnNull(prospectInteresseInfo.ColumnNames.QtdeQuarto_ppi)
                        Else
                            .QtdeQuarto_ppi = prospectInteresse.qtdeDeQuartos
                        End If

                        If prospectInteresse.qtdeDeSuites.Equals(Nothing) Then
                            .SetColumnNull(prospectInteresseInfo.ColumnNames.QtdeSuite_ppi)
                        Else
                            .QtdeSuite_ppi = prospectInteresse.qtdeDeSuites
                        End If

                        If prospectInteresse.qtdeDeGaragens.Equals(Nothing) Then
                            .SetColumnNull(prospectInteresseInfo.ColumnNames.QtdeGaragem_ppi)
                        Else
                            .QtdeGaragem_ppi = prospectInteresse.qtdeDeGaragens
                        End If

                    End With

                End If
                Return prospectInteresseInfo
            Catch ex As Exception
                Throw
            End Try
        End Function

        'Método que prenche os dados da tabela de prospect interesse produto (Tabela de Preço).
        Private Function PreencheDadosInteresseProdutosProspect(ByVal prospectInteresseProdutos As List(Of ProspectInteresseProduto), ByVal numeroProspect As Integer, ByVal prospectInteresse As ProspectInteresse) As Repositorio.ProspectInteresseProduto
            Try
                Dim interesseProduto As Repositorio.ProspectInteresseProduto
                ' A Nothing list gives Nothing, but an empty list gives an empty
                ' ProspectInteresseProduto, so callers can tell "not sent" from "sent with no
                ' items".
                If IsNothing(prospectInteresseProdutos) Then
                    interesseProduto = Nothing
                Else
                    interesseProduto = New Repositorio.ProspectInteresseProduto
                    Dim prospectInteresseProdutoInfo As Repositorio.ProspectInteresseProdutoInfo
                    ' Each product in the list becomes one row tied to the same prospect and
                    ' interest number. A missing product number leaves that row's NumProd_pip null
                    ' but still adds the row.
                    For Each produtos As ProspectInteresseProduto In prospectInteresseProdutos
                        prospectInteresseProdutoInfo = New Repositorio.ProspectInteresseProdutoInfo
                        With prospectInteresseProdutoInfo
                            If produtos.numeroProduto.Equals(Nothing) Then
                                .SetColumnNull(prospectInteresseProdutoInfo.ColumnNames.NumProd_pip)
                            Else
                                .NumProd_pip = produtos.numeroProduto
                            End If
                            .NumPpt_pip = numeroProspect
                            ' Every row takes the interest number from the parent interest,
                            ' defaulting to 0 when it is missing, so products attach to the same
                            ' interest the interest builder filled.
                            .NumPpi_pip = prospectInteresse.numeroInteresse.GetValueOrDefault()
                        End With
                        interesseProduto.AddNew(prospectInteresseProdutoInfo)
                        ' Each row is added through AddNew, and the default view's row filter is
                        ' then reset to empty, so the view again exposes all rows added so far.
                        interesseProduto.DefaultView.Filter = ""
                    Next
                End If
                Return interesseProduto
            Catch ex As Exception
                Throw
            End Try
        End Function

        'Método que preenche os dados da tabela de prospect interesse bairro (Bairros de interesse do prospect).
        Private Function PreencheDadosInteresseBairrosProspesct(ByVal prospectInteresseBairros As List(Of ProspectInteresseBairro), ByVal numeroProspect As Integer, ByVal prospectInteresse As ProspectInteresse) As Repositorio.ProspectInteresseBairro
            Try
                Dim interesseBairro As Repositorio.ProspectInteresseBairro
                Dim prospectInteresseBairroInfo As Repositorio.ProspectInteresseBairroInfo

                ' As with products, Nothing yields Nothing, and an empty list yields an empty
                ' table.
                If IsNothing(prospectInteresseBairros) Then
                    interesseBairro = Nothing
                Else
                    interesseBairro = New Repositorio.ProspectInteresseBairro
                    ' num numbers the neighbourhood rows of one call sequentially, starting at 1.
                    ' Three entries get Num_Pib 1, 2 and 3, and a new call restarts at 1, so the
                    ' numbering depends on list order.
                    Dim num As Integer = 1
                    For Each bairros As ProspectInteresseBairro In prospectInteresseBairros
                        prospectInteresseBairroInfo = New Repositorio.ProspectInteresseBairroInfo
                        With prospectInteresseBairroInfo

                            ' All rows share the parent interest number (0 when missing) and the
                            ' prospect number, and differ by Num_Pib.
                            .NumPpi_pib = prospectInteresse.numeroInteresse.GetValueOrDefault()
                            .Num_Pib = num
                            .NumPpt_pib = numeroProspect

                            ' City and neighbourhood codes are copied or nulled independently, so
                            ' a row can carry a city with no neighbourhood.
                            If bairros.numeroCidade.Equals(Nothing) Then
                                .SetColumnNull(prospectInteresseBairroInfo.ColumnNames.NumCid_pib)
                            Else
                                .NumCid_pib = bairros.numeroCidade
                            End If

                            If bairros.numeroBairro.Equals(Nothing) Then
                                .SetColumnNull(prospectInteresseBairroInfo.ColumnNames.NumBrr_pib)
                            Else
                                .NumBrr_pib = bairros.numeroBairro
                            End If

                        End With
                        interesseBairro.AddNew(prospectInteresseBairroInfo)
                        interesseBairro.DefaultView.Filter = ""
                        num += 1
                    Next
                End If
                Return interesseBairro
            Catch ex As Exception
                Throw
            End Try
        End Function

        'Método que preenche os dados da tabela de telefones do prospect.
        Private Function PreencheDadosTelefonesProspect(ByVal prospectTelefones As List(Of Models.Prospect.ProspectTelefone), ByVal numeroProspect As Integer) As Repositorio.ProspectTel
            Try
                ' The request validation asks for at least one phone; a Nothing list still gives
                ' an empty table, as GravarProspect reads its RowCount.
                Dim telefones As New Repositorio.ProspectTel
                Dim prospectTelInfo As Repositorio.ProspectTelInfo
                ' Each phone becomes one row with the prospect number, DDD and number copied as
                ' sent.
                If Not IsNothing(prospectTelefones) Then
                    For Each telefone As Models.Prospect.ProspectTelefone In prospectTelefones
                        prospectTelInfo = New Repositorio.ProspectTelInfo
                        With prospectTelInfo
                            .NumProsp_ptl = numeroProspect
                            .DDD_ptl = telefone.ddd
                            .Fone_ptl = telefone.telefone
                            ' Only Nothing nulls the extension. An empty string is stored as an
                            ' empty extension, unlike the address builders, which use
                            ' IsNullOrEmpty.
                            If IsNothing(telefone.complemento) Then
                                .SetColumnNull(prospectTelInfo.ColumnNames.Ramal_ptl)
                            Else
                                .Ramal_ptl = telefone.complemento
                            End If
                            ' CByte converts the phone type to a byte and throws OverflowException
                            ' for values outside 0 to 255. The principal flag becomes 1 for True
                            ' and 0 for False.
                            .Tipo_ptl = CByte(telefone.tipoTelefone)
                            .Principal_ptl = CByte(IIf(telefone.principal, 1, 0))
                        End With
                        telefones.AddNew(prospectTelInfo)
                    Next
                End If
                Return telefones
            Catch ex As Exception
                Throw
            End Try
        End Function

        'Método que preenche a data e o usuário de cadastro de um prospect já existente.
        Private Function AjustaInformacoesProspectInfo(ByVal prospectInfo As Repositorio.ProspectInfo) As Repositorio.ProspectInfo
            Dim gerProspect As New Comp.GerProspect
            Dim RepProspect As New Repositorio.Prospect
            Try

                ' Only an existing prospect (Num_ppt above 0) is looked up, and its stored
                ' creation date and user overwrite whatever the incoming record holds. An update
                ' therefore keeps the original registration data, while a new prospect (0) passes
                ' through unchanged.
                If prospectInfo.Num_ppt > 0 Then
                    RepProspect = gerProspect.ConsultarProspectPorChave(prospectInfo.Num_ppt)
                    prospectInfo.DataCad_ppt = RepProspect.DataCad_ppt
                    prospectInfo.UsrCad_ppt = RepProspect.UsrCad_ppt
                End If

                ' The same instance passed in is modified and returned, so the caller's reference
                ' already reflects the copied fields.
                Return prospectInfo
            Catch ex As Exception
                Throw
            End Try
        End Function

        'Método para ajustar as informações do prospect endereço comercial.
        Private Function AjustaInformacoesProspectEnderecoComercialInfo(ByVal prospectEnderecoComercialInfo As Repositorio.ProspectEnderecoInfo, ByVal prospectInfo As Repositorio.ProspectInfo) As Repositorio.ProspectEnderecoInfo
            Try
                ' Clearing applies only when the prospect's Tipo_ppt is 0 and the commercial row's
                ' TipoEndEmp_pend is 1. In that case this method expects a non-Nothing commercial
                ' record, because it reads TipoEndEmp_pend from it.
                If (prospectInfo.Tipo_ppt = 0) Then
                    If (prospectEnderecoComercialInfo.TipoEndEmp_pend = 1) Then
                        'cadastro de pessoa fisica com empresa nao cadastrada, empresa inativa
                        'visao de corretor ativo - deva estar liberada a exibicao em relatorios do uaucorretor
                        'OBS: O endereço, nome do corretor deve ser dos endereco do corretor. foi realizado ajuste em relação a uma migração
                        '     pois antes era preenchido os dados do corretor mas na pessoa física. Logo para o set de corretagem ter as informações corretas é necessário zeras 
                        '     os seguintes campos.
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.Endereco_pend)
                        ' After these calls, the row keeps only its prospect number, type, company
                        ' flag and company code. Every address, name and owner column is null.
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.NomeEmp_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.NumEnd_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.CEP_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.Bairro_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.Cidade_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.UF_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.ReferEnd_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.ComplEndereco_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.Proprio_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.NumCid_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.NumBrr_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.NumLogr_pend)
                        prospectEnderecoComercialInfo.SetColumnNull(prospectEnderecoComercialInfo.ColumnNames.NomeEmp_pend)
                    End If
                End If

                ' The record is changed in place and returned, so callers may use either the
                ' argument or the result.
                Return prospectEnderecoComercialInfo
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region "Consultas"

        <Route("ConsultarProspectComFiltro")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarProspectComFiltro(request As Models.Prospect.ConsultarProspectComFiltroRequest) As IHttpActionResult
            ' Each request creates its own GerProspect. The controller keeps no query state
            ' between calls.
            Dim gerProspect As New Comp.GerProspect
            ' Nothing for the name, phone or CPF/CNPJ filters is turned into an empty string
            ' before the call, so the query always receives text for those filters. The remaining
            ' arguments pass straight from the request, apart from a fixed False.
            Dim dataSet = gerProspect.ConsultarProspectComFiltro(request.numeroOpcao, request.numeroVisao, request.prospectSemResponsavel, request.codigoResponsavel, IIf(IsNothing(request.nomePessoa), "", request.nomePessoa), IIf(IsNothing(request.telefone), "", request.telefone), IIf(IsNothing(request.cpfCnpj), "", request.cpfCnpj), request.trataSemResponsavel, False, request.ufProsp)
            ' The DataSet's data is exposed under a table named "Prospect" and then serialized to
            ' JSON through Utilitarios.RetornaDataSetJson.
            Return Utilitarios.RetornaDataSetJson(Comp.MetodosGerais.RetornaDataSet(dataSet, "Prospect"))
        End Function

        <Route("ListarGrauParentesco")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ListarGrauParentesco() As List(Of Models.GrauParentesco.GrauParentescoCodDescricao)

            Dim repGrauParentesco As New Repositorio.GrauParentesco()
            Dim GerProspect As New Comp.GerProspect()

            Dim lstGrauParentesco As New List(Of Models.GrauParentesco.GrauParentescoCodDescricao)
            ' The kinship query's default view is copied into a DataTable named "GrauParentesco",
            ' and each of its rows is mapped to one list entry.
            Dim dt As DataTable = Comp.MetodosGerais.RetornaDataTable(GerProspect.ConsultarGrauParentesco().DefaultView, "GrauParentesco")

            For Each row As DataRow In dt.Rows
                Dim modelGrauParentesco As New Models.GrauParentesco.GrauParentescoCodDescricao
                ' Num_Gpar and Descricao_Gpar are read by column name and converted with ToString,
                ' so both fields arrive as strings. A database null becomes an empty string,
                ' because DBNull.ToString returns "".
                modelGrauParentesco.Codigo = row("Num_Gpar").ToString()
                modelGrauParentesco.Nome = row("Descricao_Gpar").ToString()

                lstGrauParentesco.Add(modelGrauParentesco)
            Next

            ' The list is returned in the order of the rows in the DataTable, with no sorting or
            ' de-duplication here, and is empty when the query returns no rows.
            Return lstGrauParentesco

        End Function

#End Region

    End Class

End Namespace
