' Part of GerPessoas that turns person address and foreign-national registration (RNE) records
' into typed field lists for validation, runs rule-based validation on PessoasDoc and RNE records,
' and reads, saves and deletes RNE and physical-disability records. An RNE save runs in this
' order: stamp the user and time on the record, validate it (custom rules first, then field
' checks), look up the person's existing RNE row to choose insert or update, check the matching
' GECLI permission, then write. An RNE delete checks the Exclusao permission, deletes the row and
' writes an LGPD audit entry. Any failure in that delete step comes back as a message rather than
' an exception. Disability records are saved by checking whether a row exists and then inserting
' or updating, and they are removed one row at a time for a person.
Partial Public Class GerPessoas

#Region "Contexto de Uso LGPD"

#End Region

#Region "Pessoa Endereço"

    ''' <summary>
    ''' Builds the address field list and then gives each entry its type, maximum size and two
    ''' flags, matched by position. Index 0 must be the first field added by
    ''' MontarListaDeCamposPesEndereco, index 16 the seventeenth, and so on. Reordering fields in
    ''' the builder without changing these indices would pair fields with the wrong type and size.
    ''' Sizes come from the repository parameter metadata, so the limits follow that metadata rather
    ''' than constants written here.
    ''' </summary>
    Private Function ListaDeCamposPesEndereco(ByRef pesEndereco As Repositorio.PesEnderecoInfo) As Campos

        Dim listaCampos As New Campos

        Try
            listaCampos = MontarListaDeCamposPesEndereco(pesEndereco)
            ' The first two entries are numeric and pass False for both flags. Every later entry
            ' passes True for both.
            listaCampos.PreencherCampo(listaCampos.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.CodPes_pend.Size, False, False))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.Tipo_pend.Size, False, False))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.Endereco_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.Bairro_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.Cidade_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.UF_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.CEP_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.NumEnd_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.ComplEndereco_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.ReferEnd_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(10), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.Proprio_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(11), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.NumCid_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(12), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.NumBrr_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(13), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.NumLogr_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(14), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.CodEmp_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(15), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PesEndereco.Parameters.NomeEmp_pend.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(16), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PesEndereco.Parameters.TipoEndEmp_pend.Size, True, True))

            Return listaCampos

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "PessoasDoc"

    ''' <summary>
    ''' Delegates to the generic ValidarEstruturaDados with the PessoasDocValidacao rule set.
    ''' Problems are recorded on the caller's resultado instead of being returned. codigoProcesso is
    ''' passed through unchanged to select which rules apply.
    ''' </summary>
    Private Sub ValidaCamposObrigatorioPessoaDoc(
            ByVal infoPessoaDoc As Repositorio.PessoasDocInfo,
            ByVal codigoProcesso As Int16,
            ByVal resultado As ResultadoExecucao)

        Try
            Dim Validate As New ValidarEstruturaDados(Of Repositorio.PessoasDocInfo, PessoasDocValidacao)

            Validate.ValidarDadosCustomizadoDaEntidade(infoPessoaDoc, New PessoasDocValidacao, codigoProcesso, resultado)
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Seção RNE"
    ''' <summary>
    ''' Filters on CodPes_Rne and loads the result. The entity is returned even when nothing
    ''' matches, so callers test RowCount, where 0 means the person has no RNE row yet.
    ''' </summary>
    Public Function ConsultarDadosPessoaRnePorPesFis(ByVal codPes As Integer) As Repositorio.PessoasRNE
        Try
            Dim objPesRnE As New Repositorio.PessoasRNE
            With objPesRnE.Where
                .CodPes_Rne.Value = codPes
            End With
            objPesRnE.Query.Load()

            Return objPesRnE

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the validation result, which may carry extra permission messages. Exceptions from
    ''' the lookup or the write propagate to the caller.
    ''' </summary>
    Public Function GravarPessoasRNE(ByVal oPesRNE As Repositorio.PessoasRNEInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim Ret As New ResultadoExecucao
            Dim Pesrne As New Repositorio.PessoasRNE
            Dim objPermissao As New GerPermissoes
            Dim retorno As New Seguranca.ValidadePermissao
            ' The control columns are stamped before validation. MontarListaDeCamposPessoaRNE
            ' turns an empty UsrAlt_Rne or a Date.MinValue DataAlt_Rne into null, so stamping
            ' first keeps both columns filled when the field list is built.
            oPesRNE.UsrAlt_Rne = usuarioLogado
            oPesRNE.DataAlt_Rne = DateTime.Now
            ' If validation fails, there is no lookup, no permission check and no write. The
            ' messages gathered during validation are returned as they are.
            Dim ResultadoInserir As ResultadoExecucao = ValidarCamposObrigatorioPessoasRNE(oPesRNE)

            If ResultadoInserir.Sucesso Then
                ' This lookup by the person code decides between insert and update, so CodPes_Rne
                ' must already be set on the record.
                Dim objPessoas As DAL.BusinessEntity = ConsultarDadosPessoaRnePorPesFis(oPesRNE.CodPes_Rne)

                ' No RNE row yet means an insert, which needs the Inclusao permission on GECLI; an
                ' existing row means an update, which needs Alteracao. Only one of them runs.
                Dim inserir As Boolean = objPessoas.RowCount = 0
                retorno = objPermissao.UsuarioPossuiPermissao(usuarioLogado, "GECLI", If(inserir, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))
                If Not retorno.TemPermissao Then
                    ' When permission is denied, the denial text is added to the same result,
                    ' Sucesso is set to False and nothing is written.
                    ResultadoInserir.AddMensagem(retorno.MensValidacao)
                    ResultadoInserir.Sucesso = False
                ElseIf inserir Then
                    InserirPessoasRNE(oPesRNE)
                Else
                    AlterarPessoasRNE(oPesRNE)
                End If
            End If

            Return ResultadoInserir
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Uses a new repository for each insert. The Using block disposes it even when Insert throws,
    ''' and the exception is rethrown to GravarPessoasRNE.
    ''' </summary>
    Private Sub InserirPessoasRNE(ByVal oPesRNEInfo As Repositorio.PessoasRNEInfo)
        Try
            Using Pesrne As New Repositorio.PessoasRNE
                Pesrne.Insert(oPesRNEInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the insert: a short-lived repository, disposed on exit, with Alter failures
    ''' rethrown.
    ''' </summary>
    Private Sub AlterarPessoasRNE(ByVal oPesRNEInfo As Repositorio.PessoasRNEInfo)
        Try
            Using Pesrne As New Repositorio.PessoasRNE
                Pesrne.Alter(oPesRNEInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Success is assumed at the start and cleared on either failure path. Because
    ''' ExcluirPessoasRNE catches its own exceptions, a failed delete shows up here only as the
    ''' fixed message below, not as an exception.
    ''' </summary>
    Public Function ExcluirDadosPessoasRNE(ByVal oPesRNEInfo As Repositorio.PessoasRNEInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim Retorno As New ResultadoExecucao
            Dim ValidarPermissao As New Comp.Seguranca.ValidadePermissao
            Dim objPermissao As New GerPermissoes
            Retorno.Sucesso = True
            ValidarPermissao = objPermissao.UsuarioPossuiPermissao(usuarioLogado, "GECLI", EnumPermissaoUAU.Exclusao)

            If ValidarPermissao.TemPermissao Then
                ' The helper returns False for any exception raised by the delete or the audit
                ' log, so both cases produce the same message.
                If Not ExcluirPessoasRNE(oPesRNEInfo) Then
                    Retorno.AddMensagem("Não Foi Possivel excluir os dados Do Registro Nacional de Estrangeiros(RNE)")
                    Retorno.Sucesso = False
                    Return Retorno
                End If
            Else
                Retorno.AddMensagem(ValidarPermissao.MensValidacao)
                Retorno.Sucesso = False
                Return Retorno
            End If

            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The audit entry is written only after Delete returns without throwing, and it is keyed on
    ''' CodPes_Rne. Any exception from either step makes the function return False. If the delete
    ''' succeeded but the log write threw, the result is still False.
    ''' </summary>
    Private Function ExcluirPessoasRNE(ByVal oPesRNEInfo As Repositorio.PessoasRNEInfo) As Boolean

        Try
            Using Pesrne As New Repositorio.PessoasRNE
                Pesrne.Delete(oPesRNEInfo)

                Using registroLogAuditoriaLgpd As New LogAuditoriaLgpd
                    registroLogAuditoriaLgpd.GravarLog(3, ContextoUsoLGPD.PessoasPNE, oPesRNEInfo.CodPes_Rne)
                End Using

            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Validates in two stages. Process code 1 selects the custom RNE rules, and the field-level
    ''' checks run only when those rules pass. pessoaRNE is passed ByRef and is changed along the
    ''' way: building the field list sets empty strings, Date.MinValue dates and zero numbers to
    ''' null on the record itself, so the caller later persists those columns as null.
    ''' </summary>
    Public Function ValidarCamposObrigatorioPessoasRNE(ByRef pessoaRNE As Repositorio.PessoasRNEInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim listaCampos As Campos
        Try
            resultado.Sucesso = True
            ValidaCamposObrigatorioPessoaRNE(pessoaRNE, 1, resultado)

            If resultado.Sucesso Then
                listaCampos = ListaDeCamposPessoaRNE(pessoaRNE)
                ' ValidaCampos reports into the same resultado, so messages from both stages
                ' accumulate in one object.
                ValidaCampos(resultado, listaCampos.ListaCampo)
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds 14 fields in a fixed order, from CodPes_Rne at index 0 to UsrAlt_Rne at index 13.
    ''' ListaDeCamposPessoaRNE relies on these positions. Before each optional column is read into
    ''' its Campo, a "not provided" value is replaced with null on the record, so the Campo receives
    ''' the null. For example, a PortariaNaturalizacao_Rne of 0 becomes null, and a
    ''' DataExpedicao_Rne of Date.MinValue becomes null.
    ''' </summary>
    Private Function MontarListaDeCamposPessoaRNE(ByRef pessoaRNE As Repositorio.PessoasRNEInfo) As Campos

        Dim ListaCampos As New Campos

        Try

            ' The person code is added first, outside the With block, and gets no null conversion,
            ' so it always sits at index 0.
            ListaCampos.AdicionarCampo(New Campo("Código", "CodPes_Rne", pessoaRNE.GetValueColumn("CodPes_Rne")))

            With ListaCampos
                'Registro Nacional de Estrangeiros
                If pessoaRNE.GetValueColumn("RegEstrangeiro_Rne") = String.Empty Then
                    pessoaRNE.SetColumnNull("RegEstrangeiro_Rne")
                End If
                .AdicionarCampo(New Campo("Número registro RNE", "RegEstrangeiro_Rne", pessoaRNE.GetValueColumn("RegEstrangeiro_Rne")))


                If pessoaRNE.GetValueColumn("OrgaoEmissor_Rne") = String.Empty Then
                    pessoaRNE.SetColumnNull("OrgaoEmissor_Rne")
                End If
                .AdicionarCampo(New Campo("Orgão emissor", "OrgaoEmissor_Rne", pessoaRNE.GetValueColumn("OrgaoEmissor_Rne")))

                ' Date.MinValue is treated as an unset date, which is the default of an
                ' uninitialised Date.
                If pessoaRNE.GetValueColumn("DataExpedicao_Rne") = Date.MinValue Then
                    pessoaRNE.SetColumnNull("DataExpedicao_Rne")
                End If
                .AdicionarCampo(New Campo("Data de Experdição", "DataExpedicao_Rne", pessoaRNE.GetValueColumn("DataExpedicao_Rne")))

                If pessoaRNE.GetValueColumn("DataChegadaEstrangeiro_Rne") = Date.MinValue Then
                    pessoaRNE.SetColumnNull("DataChegadaEstrangeiro_Rne")
                End If
                .AdicionarCampo(New Campo("Data de chegada no país", "DataChegadaEstrangeiro_Rne", pessoaRNE.GetValueColumn("DataChegadaEstrangeiro_Rne")))

                If pessoaRNE.GetValueColumn("DataNaturEstrangeiro_Rne") = Date.MinValue Then
                    pessoaRNE.SetColumnNull("DataNaturEstrangeiro_Rne")
                End If
                .AdicionarCampo(New Campo("Data de Naturalização", "DataNaturEstrangeiro_Rne", pessoaRNE.GetValueColumn("DataNaturEstrangeiro_Rne")))

                ' A zero here counts as absent, so a real value of 0 cannot be kept for this
                ' column; it is saved as null.
                If pessoaRNE.GetValueColumn("PortariaNaturalizacao_Rne") = 0 Then
                    pessoaRNE.SetColumnNull("PortariaNaturalizacao_Rne")
                End If
                .AdicionarCampo(New Campo("Portaria", "PortariaNaturalizacao_Rne", pessoaRNE.GetValueColumn("PortariaNaturalizacao_Rne")))

                ' The two yes/no columns get no null conversion, so they always reach the field
                ' list with the record's current value.
                .AdicionarCampo(New Campo("Casado com brasileiro(a)", "CasadoBrasileiro_Rne", pessoaRNE.GetValueColumn("CasadoBrasileiro_Rne")))

                .AdicionarCampo(New Campo("Filhos com brasileiro(a)", "FilhoBrasileiro_Rne", pessoaRNE.GetValueColumn("FilhoBrasileiro_Rne")))

                If pessoaRNE.GetValueColumn("TmpResidImigrante_Rne") = 0 Then
                    pessoaRNE.SetColumnNull("TmpResidImigrante_Rne")
                End If
                .AdicionarCampo(New Campo("Tempo de residência", "TmpResidImigrante_Rne", pessoaRNE.GetValueColumn("TmpResidImigrante_Rne")))

                If pessoaRNE.GetValueColumn("CondIngImigrante_Rne") = 0 Then
                    pessoaRNE.SetColumnNull("CondIngImigrante_Rne")
                End If
                .AdicionarCampo(New Campo("Condição de ingresso", "CondIngImigrante_Rne", pessoaRNE.GetValueColumn("CondIngImigrante_Rne")))

                If pessoaRNE.GetValueColumn("NacaoOrigem_Rne") = String.Empty Then
                    pessoaRNE.SetColumnNull("NacaoOrigem_Rne")
                End If
                .AdicionarCampo(New Campo("País origem", "NacaoOrigem_Rne", pessoaRNE.GetValueColumn("NacaoOrigem_Rne")))

                ' dados de controle
                If pessoaRNE.GetValueColumn("DataAlt_Rne") = Date.MinValue Then
                    pessoaRNE.SetColumnNull("DataAlt_Rne")
                End If
                .AdicionarCampo(New Campo("Data de alteração", "DataAlt_Rne", pessoaRNE.GetValueColumn("DataAlt_Rne")))

                If pessoaRNE.GetValueColumn("UsrAlt_Rne") = String.Empty Then
                    pessoaRNE.SetColumnNull("UsrAlt_Rne")
                End If
                .AdicionarCampo(New Campo("Usuário que realizou a alteração", "UsrAlt_Rne", pessoaRNE.GetValueColumn("UsrAlt_Rne")))

            End With

            Return ListaCampos
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Attaches type and size to each RNE field by index, in the same order
    ''' MontarListaDeCamposPessoaRNE adds them. The code, the two yes/no fields and the two control
    ''' fields pass False for both flags. Every other field passes True for both. Adding or moving a
    ''' field in the builder requires the same change here.
    ''' </summary>
    Private Function ListaDeCamposPessoaRNE(ByRef pessoaRNE As Repositorio.PessoasRNEInfo) As Campos

        Dim listaCampos As New Campos

        Try
            listaCampos = MontarListaDeCamposPessoaRNE(pessoaRNE)
            listaCampos.PreencherCampo(listaCampos.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PessoasRNE.Parameters.CodPes_Rne.Size, False, False))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PessoasRNE.Parameters.RegEstrangeiro_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PessoasRNE.Parameters.OrgaoEmissor_Rne.Size, True, True))
            ' The three date fields use the Data type, which matches the Date.MinValue-to-null
            ' handling in the builder.
            listaCampos.PreencherCampo(listaCampos.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Data, Repositorio._PessoasRNE.Parameters.DataExpedicao_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Data, Repositorio._PessoasRNE.Parameters.DataChegadaEstrangeiro_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Data, Repositorio._PessoasRNE.Parameters.DataNaturEstrangeiro_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PessoasRNE.Parameters.PortariaNaturalizacao_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.VerdadeiroOuFalso, Repositorio._PessoasRNE.Parameters.CasadoBrasileiro_Rne.Size, False, False))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.VerdadeiroOuFalso, Repositorio._PessoasRNE.Parameters.FilhoBrasileiro_Rne.Size, False, False))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PessoasRNE.Parameters.TmpResidImigrante_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(10), New Campo(Enumeradores.TipoDoCampo.Numerico, Repositorio._PessoasRNE.Parameters.CondIngImigrante_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(11), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PessoasRNE.Parameters.NacaoOrigem_Rne.Size, True, True))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(12), New Campo(Enumeradores.TipoDoCampo.Data, Repositorio._PessoasRNE.Parameters.DataAlt_Rne.Size, False, False))
            listaCampos.PreencherCampo(listaCampos.ListaCampo(13), New Campo(Enumeradores.TipoDoCampo.Texto, Repositorio._PessoasRNE.Parameters.UsrAlt_Rne.Size, False, False))


            Return listaCampos

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same delegation as the PessoasDoc check, using the PessoasRNEValidacao rule set. Results are
    ''' written into the caller's resultado.
    ''' </summary>
    Private Sub ValidaCamposObrigatorioPessoaRNE(
            ByVal infoPessoaRNE As Repositorio.PessoasRNEInfo,
            ByVal codigoProcesso As Int16,
            ByVal resultado As ResultadoExecucao)

        Try
            Dim Validate As New ValidarEstruturaDados(Of Repositorio.PessoasRNEInfo, PessoasRNEValidacao)

            Validate.ValidarDadosCustomizadoDaEntidade(infoPessoaRNE, New PessoasRNEValidacao, codigoProcesso, resultado)
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Seção Deficiencia"
    ''' <summary>
    ''' Filters on Codigo_PesDef and loads every matching row. A person can have several disability
    ''' rows, and ExcluirTodasDeficienciasListadasPorPessoa walks all of them. With no match,
    ''' RowCount is 0.
    ''' </summary>
    Public Function ConsultarDeficienciasPorPessoa(ByVal codPes As Integer) As Repositorio.PesFisDeficiencia
        Try
            Dim objPesFisDef As New Repositorio.PesFisDeficiencia
            With objPesFisDef.Where
                .Codigo_PesDef.Value = codPes
            End With
            objPesFisDef.Query.Load()

            Return objPesFisDef
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Chooses between update and insert based on whether a lookup by Codigo_PesDef finds any row.
    ''' No validation or permission step runs in this method, and it returns nothing; exceptions
    ''' propagate.
    ''' </summary>
    Public Sub GravarPesFisDeficiencia(ByVal infoPesFisDef As Repositorio.PesFisDeficienciaInfo)
        Try

            Dim oPesFisDef As DAL.BusinessEntity = ConsultarPesFisDeficienciaCodigo(infoPesFisDef.Codigo_PesDef)
            If oPesFisDef.RowCount > 0 Then
                AlterarPesFisDeficiencia(infoPesFisDef)
            Else
                InserirPesFisDeficiencia(infoPesFisDef)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' A new repository per insert, disposed by the Using block. Failures are rethrown.
    ''' </summary>
    Public Sub InserirPesFisDeficiencia(ByVal oPesFisDeficiencia As Repositorio.PesFisDeficienciaInfo)
        Try
            Using PesFisDeficiencia As New Repositorio.PesFisDeficiencia
                PesFisDeficiencia.Insert(oPesFisDeficiencia)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every disability row loaded for the person, one call per row. Each delete goes
    ''' through ExcluirPesFisDeficiencia with its own repository, while objPesFisDef is only read
    ''' and advanced. With zero rows, nothing happens.
    ''' </summary>
    Public Sub ExcluirTodasDeficienciasListadasPorPessoa(ByVal codPes As Integer)
        Try
            Dim objPesFisDef As New Repositorio.PesFisDeficiencia
            objPesFisDef = ConsultarDeficienciasPorPessoa(codPes)
            If objPesFisDef.RowCount > 0 Then
                ' The counter only controls how many times the loop runs. GetInfoData reads the
                ' current row, and MoveNext advances afterwards. With RowCount 3, rows one, two
                ' and three are each deleted once.
                For contador As Integer = 1 To objPesFisDef.RowCount
                    ExcluirPesFisDeficiencia(objPesFisDef.GetInfoData)
                    objPesFisDef.MoveNext()
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes a single disability row through a new, disposed repository. Unlike the RNE delete,
    ''' it writes no LGPD audit entry and rethrows failures instead of returning False.
    ''' </summary>
    Public Sub ExcluirPesFisDeficiencia(ByVal oPesFisDeficiencia As Repositorio.PesFisDeficienciaInfo)
        Try
            Using PesFisDeficiencia As New Repositorio.PesFisDeficiencia
                PesFisDeficiencia.Delete(oPesFisDeficiencia)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class 'GerPessoas
