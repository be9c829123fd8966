' Carries a prospect's dependent links and addresses over to the person records that the prospect
' maps to. Each public routine first turns prospect codes into person codes with
' RetornaCodPessoaPorCodProspect and stops when that yields -1, so nothing is changed until the
' prospect has a person. Removing a link deletes the person-level dependency and then leaves an
' internal comment on the titular person's group. Syncing walks the prospect's dependent rows and
' alters, inserts or deletes person dependency rows to match. The address builder copies a
' prospect address into a person address object, keeping nulls, and logs a change comment against
' the stored one.
Imports System
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public Class GerProspect

    ''' <summary>
    ''' Removes the dependency between the person records behind a titular prospect and a dependent
    ''' prospect, then records the removal on the titular's person group. The degree of kinship is
    ''' handed to ExcluirDependentePorChave as part of the key.
    ''' </summary>
    Public Sub AtualizarDependenteExcluidoPessoas(ByVal codProspect As Integer, ByVal codDependente As Integer, ByVal codGrauParentesco As Integer, ByVal usuarioLogado As String)
        Try

            Dim codPessoaTitular As Integer
            Dim codPessoaDep As Integer

            Dim oGerPessoa As New GerPessoas

            ''--> nova, para cancelar comentario do prospect quando dependente excluido via cadastro prospect
            Dim oGerAnexo As New GerAnexo
            Dim strComentarioAlteracao As String

            codPessoaTitular = RetornaCodPessoaPorCodProspect(codProspect)
            codPessoaDep = RetornaCodPessoaPorCodProspect(codDependente)

            ' A -1 from either lookup means that prospect has no person yet. The routine then
            ' returns without deleting or commenting, so the caller sees no error.
            If codPessoaTitular = -1 Or codPessoaDep = -1 Then
                ' esta levando em conta que é para excluir e o prospect ainda não seja migrado
                Exit Sub
            End If

            oGerPessoa.ExcluirDependentePorChave(codPessoaTitular, codPessoaDep, codGrauParentesco)

            ''--> nova, para cancelar comentario do prospect quando dependente excluido via cadastro prospect
            strComentarioAlteracao = "A relação entre dependentes [ " & codPessoaTitular & " ] e [ " & codPessoaDep & " ], foi excluído via cadastro do prospect [ " & codProspect & " ] vinculado."
            ' The comment is keyed by the upper-cased text "PESSOAS " plus the titular's person
            ' code, e.g. "PESSOAS 10". The same key goes to AtualizarVinculos, which runs only
            ' after the comment has been inserted.
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & codPessoaTitular), strComentarioAlteracao, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & codPessoaTitular), 0, True)


        Catch ex As Exception
            ' Throw without an argument rethrows the exception with its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Brings the person-level dependency rows of a prospect's person in line with the prospect's
    ''' dependent rows. Dependents whose prospect has no person yet are skipped. No row is removed
    ''' for dependents missing from the prospect; only a change of degree away from 1 deletes
    ''' anything.
    ''' </summary>
    Public Sub AtualizarDependentesProspectPessoa(ByVal codProspect As Integer)
        Try

            Dim prospectDependante As Repositorio.ProspectDependente
            Dim codPessoa As Integer
            Dim codPessoaDep As Integer
            Dim oDependente As New Repositorio.Dependente
            Dim oDependenteInfo As Repositorio.DependenteInfo

            codPessoa = RetornaCodPessoaPorCodProspect(codProspect)

            If codPessoa = -1 Then
                'Esta levando em conta que o prospect ja foi migrado
                Exit Sub
            End If

            ' The returned object is both the row set and the cursor: the loop reads the current
            ' row's columns from it and advances it with MoveNext.
            prospectDependante = ConsultarDependentesProspect(codProspect)

            While Not prospectDependante.DefaultView.EOF()

                codPessoaDep = RetornaCodPessoaPorCodProspect(prospectDependante.NumPptDep_Pdep)

                ' A -1 here skips only this dependent. MoveNext stays outside this If, so the loop
                ' still advances and does not spin on the same row.
                If codPessoaDep <> -1 Then

                    ' Looks up the existing row with the dependent's person code first and the
                    ' titular's second. The same oDependente serves every row, so each load
                    ' replaces what the previous iteration read.
                    oDependente.LoadByPrimaryKey(codPessoaDep, codPessoa)

                    If oDependente.RowCount > 0 Then

                        oDependenteInfo = oDependente.GetInfoData


                        ' Marriage date and registry office are copied null for null, so a value
                        ' cleared on the prospect clears the stored one instead of keeping the old
                        ' value.
                        If prospectDependante.IsColumnNull("DataCasam_Pdep") Then
                            oDependenteInfo.SetColumnNull(oDependenteInfo.ColumnNames.DataCasam_Dep)
                        Else
                            oDependenteInfo.DataCasam_Dep = prospectDependante.DataCasam_Pdep
                        End If

                        If prospectDependante.IsColumnNull("Cartorio_Pdep") Then
                            oDependenteInfo.SetColumnNull(oDependenteInfo.ColumnNames.CartorioNasc_Dep)
                        Else
                            oDependenteInfo.CartorioNasc_Dep = prospectDependante.Cartorio_Pdep
                        End If


                        ' Degree 1 is the only value with a mirrored row. Moving to 1 saves the
                        ' new degree, then inserts the reverse row from the same info object with
                        ' the codes swapped; e.g. titular 10 and dependent 20 give a second row
                        ' with CodFunc_Dep 20 and CodDepCad_Dep 10. Moving away from 1 saves, then
                        ' deletes by (titular, dependent). Any other change only saves. Alter must
                        ' run before the key swap because both use the same object.
                        If oDependenteInfo.NumGPar_Dep <> prospectDependante.NumGPar_Pdep Then
                            'Inclusao do usuario dependente (somente quando alterado de agregado para dependente, evitando recadastramento existentes)
                            If prospectDependante.NumGPar_Pdep = 1 Then
                                'Agregdo -> Dependente
                                oDependenteInfo.NumGPar_Dep = prospectDependante.NumGPar_Pdep
                                oDependente.Alter(oDependenteInfo)

                                oDependenteInfo.CodFunc_Dep = codPessoaDep
                                oDependenteInfo.CodDepCad_Dep = codPessoa
                                oDependente.Insert(oDependenteInfo)

                            ElseIf oDependenteInfo.NumGPar_Dep = 1 Then
                                'Dependente -> Agregado (apos alterar para agredo, inativar o usuario dependente)
                                oDependenteInfo.NumGPar_Dep = prospectDependante.NumGPar_Pdep
                                oDependente.Alter(oDependenteInfo)

                                oDependente.Delete(codPessoa, codPessoaDep)
                            Else
                                'Agregado para nó
                                oDependenteInfo.NumGPar_Dep = prospectDependante.NumGPar_Pdep
                                oDependente.Alter(oDependenteInfo)
                            End If
                        Else
                            ' With the degree unchanged, this Alter still runs so that the copied
                            ' date and registry values are saved.
                            oDependente.Alter(oDependenteInfo)
                        End If


                    Else
                        ' A new link is keyed titular first (CodFunc_Dep = codPessoa). Its audit
                        ' user and date come from the prospect dependent's registration fields.
                        oDependenteInfo = New Repositorio.DependenteInfo

                        If prospectDependante.IsColumnNull("DataCasam_Pdep") Then
                            oDependenteInfo.SetColumnNull(oDependenteInfo.ColumnNames.DataCasam_Dep)
                        Else
                            oDependenteInfo.DataCasam_Dep = prospectDependante.DataCasam_Pdep
                        End If

                        If prospectDependante.IsColumnNull("Cartorio_Pdep") Then
                            oDependenteInfo.SetColumnNull(oDependenteInfo.ColumnNames.CartorioNasc_Dep)
                        Else
                            oDependenteInfo.CartorioNasc_Dep = prospectDependante.Cartorio_Pdep
                        End If

                        oDependenteInfo.CodFunc_Dep = codPessoa
                        oDependenteInfo.CodDepCad_Dep = codPessoaDep
                        oDependenteInfo.NumGPar_Dep = prospectDependante.NumGPar_Pdep
                        oDependenteInfo.UsrAlt_Dep = prospectDependante.UsrCad_Pdep
                        oDependenteInfo.DataAlt_Dep = prospectDependante.DataCad_Pdep
                        oDependente.Insert(oDependenteInfo)

                        ' Degree 1 gets the mirrored row, inserted by swapping the keys on the
                        ' object just inserted. Other degrees get a single row.
                        If oDependenteInfo.NumGPar_Dep = 1 Then
                            oDependenteInfo.CodFunc_Dep = codPessoaDep
                            oDependenteInfo.CodDepCad_Dep = codPessoa
                            oDependente.Insert(oDependenteInfo)
                        End If


                    End If
                End If

                prospectDependante.MoveNext()

            End While


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds, but does not save, the person address matching a prospect address, keyed by
    ''' codPessoa and the prospect's Tipo_pend. Every optional column is copied with its null state,
    ''' so a null on the prospect becomes a null on the person rather than a default value.
    ''' </summary>
    Private Function MontaObjetoProspectEnderecoPessoa(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal oProspEnderecoInfo As Repositorio.ProspectEnderecoInfo, ByVal strUsuarioLogado As String) As Repositorio.PesEnderecoInfo
        Dim oPesEnderecoInfo As New Repositorio.PesEnderecoInfo

        Try

            With oPesEnderecoInfo
                .CodPes_pend = codPessoa
                .Tipo_pend = oProspEnderecoInfo.Tipo_pend

                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.Endereco_pend) Then
                    .SetColumnNull(.ColumnNames.Endereco_pend)
                Else
                    .Endereco_pend = oProspEnderecoInfo.Endereco_pend
                End If
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.NumEnd_pend) Then
                    .SetColumnNull(.ColumnNames.NumEnd_pend)
                Else
                    .NumEnd_pend = oProspEnderecoInfo.NumEnd_pend
                End If

                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.Bairro_pend) Then
                    .SetColumnNull(.ColumnNames.Bairro_pend)
                Else
                    .Bairro_pend = oProspEnderecoInfo.Bairro_pend
                End If

                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.Cidade_pend) Then
                    .SetColumnNull(.ColumnNames.Cidade_pend)
                Else
                    .Cidade_pend = oProspEnderecoInfo.Cidade_pend
                End If
                'UF_pend
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.UF_pend) Then
                    .SetColumnNull(.ColumnNames.UF_pend)
                Else
                    .UF_pend = oProspEnderecoInfo.UF_pend
                End If
                'CEP_pend
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.CEP_pend) Then
                    .SetColumnNull(.ColumnNames.CEP_pend)
                Else
                    .CEP_pend = oProspEnderecoInfo.CEP_pend
                End If
                'ComplEndereco_pend
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.ComplEndereco_pend) Then
                    .SetColumnNull(.ColumnNames.ComplEndereco_pend)
                Else
                    .ComplEndereco_pend = oProspEnderecoInfo.ComplEndereco_pend
                End If
                'ReferEnd_pend
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.ReferEnd_pend) Then
                    .SetColumnNull(.ColumnNames.ReferEnd_pend)
                Else
                    .ReferEnd_pend = oProspEnderecoInfo.ReferEnd_pend
                End If
                'Proprio_pend
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.Proprio_pend) Then
                    .SetColumnNull(.ColumnNames.Proprio_pend)
                Else
                    .Proprio_pend = oProspEnderecoInfo.Proprio_pend
                End If

                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.NumCid_pend) Then
                    .SetColumnNull(.ColumnNames.NumCid_pend)
                Else
                    .NumCid_pend = oProspEnderecoInfo.NumCid_pend
                End If
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.NumBrr_pend) Then
                    .SetColumnNull(.ColumnNames.NumBrr_pend)
                Else
                    .NumBrr_pend = oProspEnderecoInfo.NumBrr_pend
                End If

                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.NumLogr_pend) Then
                    .SetColumnNull(.ColumnNames.NumLogr_pend)
                Else
                    .NumLogr_pend = oProspEnderecoInfo.NumLogr_pend
                End If
                'Inserir informações de empresas do prospect
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.CodEmp_pend) Then
                    .SetColumnNull(.ColumnNames.CodEmp_pend)
                Else
                    .CodEmp_pend = oProspEnderecoInfo.CodEmp_pend
                End If
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.NomeEmp_pend) Then
                    .SetColumnNull(.ColumnNames.NomeEmp_pend)
                Else
                    .NomeEmp_pend = oProspEnderecoInfo.NomeEmp_pend
                End If
                If oProspEnderecoInfo.IsColumnNull(oProspEnderecoInfo.ColumnNames.TipoEndEmp_pend) Then
                    .SetColumnNull(.ColumnNames.TipoEndEmp_pend)
                Else
                    .TipoEndEmp_pend = oProspEnderecoInfo.TipoEndEmp_pend
                End If

            End With

            ' The change comment compares the person's stored address of this type, read before the
            ' caller replaces it, with the prospect's. It is written even if the caller never saves
            ' the address; a person with no stored address of this type gets none.
            Dim oPesEnderecoAnterior As New Repositorio.PesEndereco
            If oPesEnderecoAnterior.LoadByPrimaryKey(codPessoa, oProspEnderecoInfo.Tipo_pend) Then
                GravaComentarioAlteracaoPessoasEndereco(oPesEnderecoAnterior.GetInfoData, oProspEnderecoInfo, strUsuarioLogado)
            End If

            Return oPesEnderecoInfo

        Catch ex As Exception
            Throw
        Finally
            ' The Finally clears only local references. The return value is taken before it runs,
            ' and oProspEnderecoInfo is passed ByVal, so neither the caller's object nor the
            ' returned one is affected.
            oPesEnderecoInfo = Nothing
            oProspEnderecoInfo = Nothing
        End Try
    End Function

End Class
