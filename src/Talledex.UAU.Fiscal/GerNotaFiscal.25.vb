' Copies the data of one invoice from transfer objects onto a NotaFiscalSaida business object,
' filling its xw row and then its NotaFiscalEletr row. Both methods use the same rule for optional
' fields. A string that is Nothing or empty becomes a null column. Any other optional type becomes
' null only when the source column is null. Everything else is copied as it is.
' TraduzirDTONotaFiscalElet reads Empresa_nf and Num_nf back from xw, so TraduzirDTONotaFiscal
' must run first for the same invoice. Neither method catches errors for its own use: any
' exception is rethrown unchanged to the caller.
Imports System.Web.Services.Description
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.ClassesDeNegocio

Partial Public Class GerNotaFiscal
    Implements IDisposable

    ''' <summary>
    ''' Writes every header field from DTONotaFiscalSaida.infoNotasFiscais onto NotaFiscalSaida.xw.
    ''' The parameter is ByRef, but the code only changes members of the object and never assigns a
    ''' new one, so the caller keeps the same instance. The source DTO is only read.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscal(ByRef NotaFiscalSaida As ClassesDeNegocio.NFSaida.NotaFiscalSaida, DTONotaFiscalSaida As DTONotaFiscalSaida)
        Try
            ' Inside this block a leading dot means NotaFiscalSaida.xw. Some branches still write
            ' the full NotaFiscalSaida.xw path, and that targets the same row.
            With NotaFiscalSaida.xw
                ' Empresa_nf has no null check, and neither do Tipo_nf, EmpresaEscr_nf, Num_nf and
                ' the flag-like fields further down. Whatever the source property returns is
                ' assigned directly, so these fields are treated as always present.
                .Empresa_nf = DTONotaFiscalSaida.infoNotasFiscais.Empresa_nf

                ' IsNullOrEmpty maps both Nothing and "" to a null column. For example, Serie_nf =
                ' "" stores null, not an empty string. A value of " " is not empty, so it is
                ' stored with its space.
                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.Serie_nf) Then
                    NotaFiscalSaida.xw.SetColumnNull(NotaFiscalSaida.xw.ColumnNames.Serie_nf)
                Else
                    .Serie_nf = DTONotaFiscalSaida.infoNotasFiscais.Serie_nf
                End If

                ' Copied unconditionally, like Empresa_nf, with no null branch.
                .Tipo_nf = DTONotaFiscalSaida.infoNotasFiscais.Tipo_nf

                ' Status_nf is not tested with IsNullOrEmpty, so the check asks the source row
                ' whether the column is null. A null source then gives a null target, instead of
                ' the property's unset value being written.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.Status_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.Status_nf)
                Else
                    .Status_nf = DTONotaFiscalSaida.infoNotasFiscais.Status_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.IESubst_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.IESubst_nf)
                Else
                    .IESubst_nf = DTONotaFiscalSaida.infoNotasFiscais.IESubst_nf
                End If

                ' A null emission date in the source stays null here and is never replaced by a
                ' default date. Only a date the source actually holds is assigned.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.DataEmis_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.DataEmis_nf)
                Else
                    .DataEmis_nf = DTONotaFiscalSaida.infoNotasFiscais.DataEmis_nf
                End If

                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.DataSaiEnt_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.DataSaiEnt_nf)
                Else
                    .DataSaiEnt_nf = DTONotaFiscalSaida.infoNotasFiscais.DataSaiEnt_nf
                End If

                ' CodPes_nf and CodPesIntermediario_nf below follow the same IsColumnNull pattern.
                ' Each one is decided on its own, so one can be null while the other is set.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.CodPes_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CodPes_nf)
                Else
                    .CodPes_nf = DTONotaFiscalSaida.infoNotasFiscais.CodPes_nf
                End If

                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.CodPesIntermediario_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CodPesIntermediario_nf)
                Else
                    .CodPesIntermediario_nf = DTONotaFiscalSaida.infoNotasFiscais.CodPesIntermediario_nf
                End If

                ' PracaPgto_nf and UfPgto_nf are tested separately, so a payment place can be
                ' stored while the state is null, or the other way round.
                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.PracaPgto_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.PracaPgto_nf)
                Else
                    .PracaPgto_nf = DTONotaFiscalSaida.infoNotasFiscais.PracaPgto_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.UfPgto_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.UfPgto_nf)
                Else
                    .UfPgto_nf = DTONotaFiscalSaida.infoNotasFiscais.UfPgto_nf
                End If

                ' Only a null column clears the total. A total of 0 is a value, so ValorTotNota_nf
                ' = 0 is copied as 0 and not turned into null.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.ValorTotNota_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.ValorTotNota_nf)
                Else
                    .ValorTotNota_nf = DTONotaFiscalSaida.infoNotasFiscais.ValorTotNota_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.Especie_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.Especie_nf)
                Else
                    .Especie_nf = DTONotaFiscalSaida.infoNotasFiscais.Especie_nf
                End If

                ' Usuario_nf is stored only when the DTO carries a non-empty string. The method
                ' fills in no user of its own.
                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.Usuario_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.Usuario_nf)
                Else
                    .Usuario_nf = DTONotaFiscalSaida.infoNotasFiscais.Usuario_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.Obs_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.Obs_nf)
                Else
                    .Obs_nf = DTONotaFiscalSaida.infoNotasFiscais.Obs_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.CondPgto_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CondPgto_nf)
                Else
                    .CondPgto_nf = DTONotaFiscalSaida.infoNotasFiscais.CondPgto_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.CodFisc_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CodFisc_nf)
                Else
                    .CodFisc_nf = DTONotaFiscalSaida.infoNotasFiscais.CodFisc_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.CodServAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CodServAux_nf)
                Else
                    .CodServAux_nf = DTONotaFiscalSaida.infoNotasFiscais.CodServAux_nf
                End If

                ' DataCad_nf comes from the DTO when present and otherwise stays null. The method
                ' never fills it with the current time.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.DataCad_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.DataCad_nf)
                Else
                    .DataCad_nf = DTONotaFiscalSaida.infoNotasFiscais.DataCad_nf
                End If

                ' These two fields are copied with no null check. After this point xw.Empresa_nf
                ' and xw.Num_nf are what TraduzirDTONotaFiscalElet reads to key the electronic
                ' invoice row.
                .EmpresaEscr_nf = DTONotaFiscalSaida.infoNotasFiscais.EmpresaEscr_nf
                .Num_nf = DTONotaFiscalSaida.infoNotasFiscais.Num_nf

                ' NumCid_nf uses the IsColumnNull branch, so a source with no value leaves the
                ' target column null rather than writing a default number.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.NumCid_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumCid_nf)
                Else
                    .NumCid_nf = DTONotaFiscalSaida.infoNotasFiscais.NumCid_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.NumNfAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumNfAux_nf)
                Else
                    .NumNfAux_nf = DTONotaFiscalSaida.infoNotasFiscais.NumNfAux_nf
                End If

                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.NfEletronica_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NfEletronica_nf)
                Else
                    .NfEletronica_nf = DTONotaFiscalSaida.infoNotasFiscais.NfEletronica_nf
                End If

                ' IndPag_nf is copied unconditionally. The same holds for RetiradaDif_nf,
                ' EntregaDif_nf, Estrangeiro_nf, SPEDPisCofins_nf, IncidenciaTributaria_nf,
                ' EnviarSPEDReinf_nf, TipoContribuinteICMS_nf, ConsumidorFinal_nf and Origem_nf
                ' below.
                .IndPag_nf = DTONotaFiscalSaida.infoNotasFiscais.IndPag_nf

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.CNAE_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CNAE_nf)
                Else
                    .CNAE_nf = DTONotaFiscalSaida.infoNotasFiscais.CNAE_nf
                End If

                .RetiradaDif_nf = DTONotaFiscalSaida.infoNotasFiscais.RetiradaDif_nf
                .EntregaDif_nf = DTONotaFiscalSaida.infoNotasFiscais.EntregaDif_nf

                ' The auxiliary string fields from here through NaturezaOperacaoAux_nf each use
                ' the IsNullOrEmpty rule. Any one of them left empty in the DTO ends up null on
                ' xw.
                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.EspecieAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.EspecieAux_nf)
                Else
                    .EspecieAux_nf = DTONotaFiscalSaida.infoNotasFiscais.EspecieAux_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.SerieAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.SerieAux_nf)
                Else
                    .SerieAux_nf = DTONotaFiscalSaida.infoNotasFiscais.SerieAux_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.SituacaoAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.SituacaoAux_nf)
                Else
                    .SituacaoAux_nf = DTONotaFiscalSaida.infoNotasFiscais.SituacaoAux_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.NumFinalAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumFinalAux_nf)
                Else
                    .NumFinalAux_nf = DTONotaFiscalSaida.infoNotasFiscais.NumFinalAux_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.NumPagLivroAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumPagLivroAux_nf)
                Else
                    .NumPagLivroAux_nf = DTONotaFiscalSaida.infoNotasFiscais.NumPagLivroAux_nf
                End If

                ' ObejtoIsentoAux_nf is spelled this way in both the DTO and xw ColumnNames, and
                ' the two sides must stay in step for the copy to match.
                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.ObejtoIsentoAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.ObejtoIsentoAux_nf)
                Else
                    .ObejtoIsentoAux_nf = DTONotaFiscalSaida.infoNotasFiscais.ObejtoIsentoAux_nf
                End If

                ' NumMnf_nf is not a string, so its null state comes from the source column and
                ' not from an empty-text test.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.NumMnf_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumMnf_nf)
                Else
                    .NumMnf_nf = DTONotaFiscalSaida.infoNotasFiscais.NumMnf_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.NaturezaOperacaoAux_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NaturezaOperacaoAux_nf)
                Else
                    .NaturezaOperacaoAux_nf = DTONotaFiscalSaida.infoNotasFiscais.NaturezaOperacaoAux_nf
                End If

                ' NumRPS_nf and NumRPSPrefeitura_nf further down are separate columns, each with
                ' its own empty check. Setting one does not fill the other.
                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.NumRPS_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumRPS_nf)
                Else
                    .NumRPS_nf = DTONotaFiscalSaida.infoNotasFiscais.NumRPS_nf
                End If

                .Estrangeiro_nf = DTONotaFiscalSaida.infoNotasFiscais.Estrangeiro_nf
                .SPEDPisCofins_nf = DTONotaFiscalSaida.infoNotasFiscais.SPEDPisCofins_nf

                ' NumNfle_nf and NumCsf_nf below follow the IsColumnNull pattern, keeping a null
                ' in the source as a null in the target.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.NumNfle_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumNfle_nf)
                Else
                    .NumNfle_nf = DTONotaFiscalSaida.infoNotasFiscais.NumNfle_nf
                End If

                .IncidenciaTributaria_nf = DTONotaFiscalSaida.infoNotasFiscais.IncidenciaTributaria_nf

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.NumRPSPrefeitura_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumRPSPrefeitura_nf)
                Else
                    .NumRPSPrefeitura_nf = DTONotaFiscalSaida.infoNotasFiscais.NumRPSPrefeitura_nf
                End If

                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.NumCsf_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.NumCsf_nf)
                Else
                    .NumCsf_nf = DTONotaFiscalSaida.infoNotasFiscais.NumCsf_nf
                End If

                .EnviarSPEDReinf_nf = DTONotaFiscalSaida.infoNotasFiscais.EnviarSPEDReinf_nf

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.CodigoTtsr_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CodigoTtsr_nf)
                Else
                    .CodigoTtsr_nf = DTONotaFiscalSaida.infoNotasFiscais.CodigoTtsr_nf
                End If

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.Obra_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.Obra_nf)
                Else
                    .Obra_nf = DTONotaFiscalSaida.infoNotasFiscais.Obra_nf
                End If

                ' MeioPagamento_nf and DescrMeioPagamento_nf are handled separately. A code can be
                ' stored with a null description, or a description with a null code.
                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.MeioPagamento_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.MeioPagamento_nf)
                Else
                    .MeioPagamento_nf = DTONotaFiscalSaida.infoNotasFiscais.MeioPagamento_nf
                End If

                .TipoContribuinteICMS_nf = DTONotaFiscalSaida.infoNotasFiscais.TipoContribuinteICMS_nf
                .ConsumidorFinal_nf = DTONotaFiscalSaida.infoNotasFiscais.ConsumidorFinal_nf

                If String.IsNullOrEmpty(DTONotaFiscalSaida.infoNotasFiscais.DescrMeioPagamento_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.DescrMeioPagamento_nf)
                Else
                    .DescrMeioPagamento_nf = DTONotaFiscalSaida.infoNotasFiscais.DescrMeioPagamento_nf
                End If

                .Origem_nf = DTONotaFiscalSaida.infoNotasFiscais.Origem_nf

                ' The two code fields at the end, CodigoNbs_nf and CodigoTctn_nf, are checked with
                ' IsColumnNull. This makes them optional, typed columns like Status_nf rather than
                ' text.
                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.CodigoNbs_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CodigoNbs_nf)
                Else
                    .CodigoNbs_nf = DTONotaFiscalSaida.infoNotasFiscais.CodigoNbs_nf
                End If

                If DTONotaFiscalSaida.infoNotasFiscais.IsColumnNull(DTONotaFiscalSaida.infoNotasFiscais.ColumnNames.CodigoTctn_nf) Then
                    .SetColumnNull(NotaFiscalSaida.xw.ColumnNames.CodigoTctn_nf)
                Else
                    .CodigoTctn_nf = DTONotaFiscalSaida.infoNotasFiscais.CodigoTctn_nf
                End If
            End With
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. No earlier assignment is
            ' undone, so if one field fails, the fields set before it remain on xw.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills NotaFiscalSaida.NotaFiscalEletr from infoNotaFiscalElet. The key columns are taken
    ''' from xw, not from the info object, which ties the electronic row to the header filled by
    ''' TraduzirDTONotaFiscal. Optional fields are nulled with SetColumnNullBase under the same
    ''' empty-string and IsColumnNull rules.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalElet(ByRef NotaFiscalSaida As ClassesDeNegocio.NFSaida.NotaFiscalSaida, infoNotaFiscalElet As Repositorio.NotaFiscalEletInfo)
        Try

            ' The company and number come from xw. If xw has not been filled for this invoice yet,
            ' the electronic row gets whatever xw holds at that moment.
            NotaFiscalSaida.NotaFiscalEletr.Empresa_nfe = NotaFiscalSaida.xw.Empresa_nf
            NotaFiscalSaida.NotaFiscalEletr.NumNf_nfe = NotaFiscalSaida.xw.Num_nf


            ' The nulling calls from here through ArquivoCanceladoXML_nfe pass names from
            ' infoNotaFiscalElet.ColumnNames, yet they clear columns on NotaFiscalEletr. The two
            ' types' names for these columns must therefore agree.
            If String.IsNullOrEmpty(infoNotaFiscalElet.ChaveNFe_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.ChaveNFe_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.ChaveNFe_nfe = infoNotaFiscalElet.ChaveNFe_nfe
            End If

            If String.IsNullOrEmpty(infoNotaFiscalElet.ObsCancelamentoNFe_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.ObsCancelamentoNFe_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.ObsCancelamentoNFe_nfe = infoNotaFiscalElet.ObsCancelamentoNFe_nfe
            End If

            If String.IsNullOrEmpty(infoNotaFiscalElet.NaturezaOperacaoNFe_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.NaturezaOperacaoNFe_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.NaturezaOperacaoNFe_nfe = infoNotaFiscalElet.NaturezaOperacaoNFe_nfe
            End If

            If String.IsNullOrEmpty(infoNotaFiscalElet.ObsNFe_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.ObsNFe_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.ObsNFe_nfe = infoNotaFiscalElet.ObsNFe_nfe
            End If

            ' Situacao_nfe is copied with no null check, and so is CRT_nfe below.
            NotaFiscalSaida.NotaFiscalEletr.Situacao_nfe = infoNotaFiscalElet.Situacao_nfe

            If String.IsNullOrEmpty(infoNotaFiscalElet.Protocolo_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.Protocolo_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.Protocolo_nfe = infoNotaFiscalElet.Protocolo_nfe
            End If

            NotaFiscalSaida.NotaFiscalEletr.CRT_nfe = infoNotaFiscalElet.CRT_nfe

            ' The XML content is stored only when non-empty. An empty string leaves ArquivoXML_nfe
            ' null, and ArquivoCanceladoXML_nfe below follows the same rule.
            If String.IsNullOrEmpty(infoNotaFiscalElet.ArquivoXML_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.ArquivoXML_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.ArquivoXML_nfe = infoNotaFiscalElet.ArquivoXML_nfe
            End If

            ' The cancellation protocol is tested on its own, so it can be set while Protocolo_nfe
            ' is null, or the other way round.
            If String.IsNullOrEmpty(infoNotaFiscalElet.ProtocoloCancelamento_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.ProtocoloCancelamento_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.ProtocoloCancelamento_nfe = infoNotaFiscalElet.ProtocoloCancelamento_nfe
            End If

            If String.IsNullOrEmpty(infoNotaFiscalElet.ArquivoCanceladoXML_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(infoNotaFiscalElet.ColumnNames.ArquivoCanceladoXML_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.ArquivoCanceladoXML_nfe = infoNotaFiscalElet.ArquivoCanceladoXML_nfe
            End If

            ' From here to the end, the typed fields are tested with IsColumnNull on the source.
            ' They are nulled using NotaFiscalEletr's own ColumnNames, unlike the string fields
            ' above.
            If infoNotaFiscalElet.IsColumnNull(infoNotaFiscalElet.ColumnNames.ExigibilidadeISS_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalEletr.ColumnNames.ExigibilidadeISS_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.ExigibilidadeISS_nfe = infoNotaFiscalElet.ExigibilidadeISS_nfe
            End If

            If infoNotaFiscalElet.IsColumnNull(infoNotaFiscalElet.ColumnNames.IncentivoFiscalISS_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalEletr.ColumnNames.IncentivoFiscalISS_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.IncentivoFiscalISS_nfe = infoNotaFiscalElet.IncentivoFiscalISS_nfe
            End If

            ' NumSeqCancelamentoNFe_nfe stays null unless the source holds a value. A source value
            ' of 0 is copied as 0.
            If infoNotaFiscalElet.IsColumnNull(infoNotaFiscalElet.ColumnNames.NumSeqCancelamentoNFe_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalEletr.ColumnNames.NumSeqCancelamentoNFe_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.NumSeqCancelamentoNFe_nfe = infoNotaFiscalElet.NumSeqCancelamentoNFe_nfe
            End If

            If infoNotaFiscalElet.IsColumnNull(infoNotaFiscalElet.ColumnNames.TipoNFCredito_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalEletr.ColumnNames.TipoNFCredito_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.TipoNFCredito_nfe = infoNotaFiscalElet.TipoNFCredito_nfe
            End If

            If infoNotaFiscalElet.IsColumnNull(infoNotaFiscalElet.ColumnNames.TipoDebito_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalEletr.ColumnNames.TipoDebito_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.TipoDebito_nfe = infoNotaFiscalElet.TipoDebito_nfe
            End If

            ' FinalidadeNFe_nfe is the last field copied. Any column of NotaFiscalEletr that this
            ' method does not mention keeps its previous value.
            If infoNotaFiscalElet.IsColumnNull(infoNotaFiscalElet.ColumnNames.FinalidadeNFe_nfe) Then
                NotaFiscalSaida.NotaFiscalEletr.SetColumnNullBase(NotaFiscalSaida.NotaFiscalEletr.ColumnNames.FinalidadeNFe_nfe)
            Else
                NotaFiscalSaida.NotaFiscalEletr.FinalidadeNFe_nfe = infoNotaFiscalElet.FinalidadeNFe_nfe
            End If

        Catch ex As Exception
            ' This rethrows the original exception. Fields already assigned on NotaFiscalEletr,
            ' including the keys taken from xw, stay as set.
            Throw
        End Try
    End Sub

End Class
