' Copies an inbound invoice from its transfer objects onto the business object that
' GerNotaFiscalEntrada works with. TraduzirDTONotaFiscalEnt fills the NotaFiscalEnt header record,
' plus four flags on the business object itself, from DtoNotaFiscalEnt.
' TraduzirDTONotaFiscalEntElet then fills the NotaFiscalEntElet record from NotaFiscalEntEletInfo
' and takes its key values from that header, so the header must be translated first. Both methods
' only write into the object passed in and return nothing, and any exception reaches the caller
' unchanged. Option Strict Off lets assignments between properties of different types compile,
' with the conversion done at run time.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Infra
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFEntrada
Imports Talledex.UAU.NotasFiscais
Imports Talledex.UAU.Repositorio.Fabrica

Partial Public Class GerNotaFiscalEntrada
    Implements IDisposable

#Region "Traduz DTO - Classe de Negócio"

    ''' <summary>
    ''' Copies the DTO's invoice header into NotaFiscalEntrada.NotaFiscalEnt field by field. Text fields use
    ''' String.IsNullOrEmpty, so an empty string is stored as a database null, never as "". Non-text
    ''' fields check the DTO's own null flag through IsColumnNull instead of looking at the value. A
    ''' field added to the DTO is not copied until a line for it is added here.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalEnt(ByRef NotaFiscalEntrada As ClassesDeNegocio.NFEntrada.NotaFiscalEnt, ByVal DtoNotaFiscalEnt As DTONotaFiscalEntrada)
        ' There is no rollback, so if an assignment throws part way through, the fields already
        ' copied stay set on NotaFiscalEntrada and the rest keep their earlier values. A caller
        ' that retries should start from a fresh object or copy again in full.
        Try

            ' These first seven fields have no null or empty test and are copied exactly as the
            ' DTO holds them. If infoNotasFiscaisEnt itself is Nothing, the method fails here,
            ' before any field of the target has been changed.
            NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Empresa_nfe
            NotaFiscalEntrada.NotaFiscalEnt.Serie_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Serie_nfe
            NotaFiscalEntrada.NotaFiscalEnt.CodPes_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodPes_nfe
            NotaFiscalEntrada.NotaFiscalEnt.Especie_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Especie_nfe
            NotaFiscalEntrada.NotaFiscalEnt.NumNfAux_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumNfAux_nfe
            NotaFiscalEntrada.NotaFiscalEnt.Usuario_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Usuario_nfe
            NotaFiscalEntrada.NotaFiscalEnt.Tipo_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Tipo_nfe
            ' Only Nothing or "" count as empty here. For example, IESubst_nfe = "" nulls the
            ' column, but a single space is not empty, so it is stored as " ". Trim in the caller
            ' if blanks should also become null.
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.IESubst_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.IESubst_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.IESubst_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.IESubst_nfe
            End If
            ' For this date the null flag decides, so when the DTO marks DataEmis_nfe as null the
            ' target column is nulled and the DTO's value is never read. The same pattern applies
            ' to every other non-text column below.
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.DataEmis_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.DataEmis_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.DataEmis_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.DataEmis_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.DataSaiEnt_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.DataSaiEnt_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.DataSaiEnt_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.DataSaiEnt_nfe
            End If
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.PracaPgto_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.PracaPgto_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.PracaPgto_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.PracaPgto_nfe
            End If
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.UfPgto_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.UfPgto_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.UfPgto_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.UfPgto_nfe
            End If
            ' The total value, invoice UF and ICMS contributor type are copied directly. Whatever
            ' is in the DTO, including an unset value, is written as is.
            NotaFiscalEntrada.NotaFiscalEnt.ValorTotNota_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.ValorTotNota_nfe
            NotaFiscalEntrada.NotaFiscalEnt.UFNf_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.UFNf_nfe
            NotaFiscalEntrada.NotaFiscalEnt.TipoContribuinteICMS_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.TipoContribuinteICMS_nfe
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.Obs_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.Obs_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.Obs_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Obs_nfe
            End If
            ' Status_nfe is copied without a test. The status user on 79 and the status date on 84
            ' are tested separately, so a status can arrive with either of them null.
            NotaFiscalEntrada.NotaFiscalEnt.Status_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Status_nfe
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodServAux_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.CodServAux_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.CodServAux_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodServAux_nfe
            End If
            ' The registration date follows the DTO's null flag like the other dates, rather than
            ' being filled in here.
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.DataCad_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.DataCad_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.DataCad_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.DataCad_nfe
            End If
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.UsrCadStatus_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.UsrCadStatus_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.UsrCadStatus_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.UsrCadStatus_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.DataCadStatus_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.DataCadStatus_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.DataCadStatus_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.DataCadStatus_nfe
            End If
            ' Num_nfe is later read back by TraduzirDTONotaFiscalEntElet to key the electronic
            ' record, so anything that changes this assignment also changes that key.
            NotaFiscalEntrada.NotaFiscalEnt.EmpresaEscr_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.EmpresaEscr_nfe
            NotaFiscalEntrada.NotaFiscalEnt.Num_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Num_nfe
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.EspecieAux_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.EspecieAux_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.EspecieAux_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.EspecieAux_nfe
            End If
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.SerieAux_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.SerieAux_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SerieAux_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.SerieAux_nfe
            End If
            ' This numeric field uses the DTO's null flag, so a zero that the DTO does not flag as
            ' null is copied as zero and does not become a null.
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.NumMnf_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NumMnf_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.NumMnf_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumMnf_nfe
            End If
            ' The electronic-invoice flag is copied with no test. It does not decide here whether
            ' TraduzirDTONotaFiscalEntElet is called; that choice belongs to the caller.
            NotaFiscalEntrada.NotaFiscalEnt.NfEletronica_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NfEletronica_nfe
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.NaturezaOperacaoAux_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NaturezaOperacaoAux_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.NaturezaOperacaoAux_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NaturezaOperacaoAux_nfe
            End If
            ' The Simples Nacional and SPED PIS/COFINS values are copied directly with no null
            ' handling.
            NotaFiscalEntrada.NotaFiscalEnt.OptanteSimplesNacional_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.OptanteSimplesNacional_nfe
            NotaFiscalEntrada.NotaFiscalEnt.SPEDPisCofins_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.SPEDPisCofins_nfe
            ' ObraRelAdm_nfe is text and is tested for emptiness, while NumRelAdm_nfe on 119 is
            ' tested by flag. Each is nulled on its own, so one can be set while the other is
            ' null.
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ObraRelAdm_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.ObraRelAdm_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.ObraRelAdm_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.ObraRelAdm_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.NumRelAdm_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NumRelAdm_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.NumRelAdm_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumRelAdm_nfe
            End If
            ' An empty access key becomes a null, so "" and Nothing are stored the same way.
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ChaveNFe_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.ChaveNFe_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.ChaveNFe_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.ChaveNFe_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.NumCid_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NumCid_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.NumCid_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumCid_nfe
            End If
            ' ClasseConsumo_nfe and GrupoTensao_nfe are text and use the emptiness test.
            ' TipoLigacao_nfe and TipoAssinante_nfe use the flag test. Pick the test by the
            ' field's type when you add a sibling field.
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ClasseConsumo_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.ClasseConsumo_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.ClasseConsumo_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.ClasseConsumo_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.TipoLigacao_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.TipoLigacao_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.TipoLigacao_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.TipoLigacao_nfe
            End If
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.GrupoTensao_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.GrupoTensao_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.GrupoTensao_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.GrupoTensao_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.TipoAssinante_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.TipoAssinante_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.TipoAssinante_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.TipoAssinante_nfe
            End If
            ' NFePropria_nfe is copied with no test, unlike the flag-checked numbers around it.
            NotaFiscalEntrada.NotaFiscalEnt.NFePropria_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NFePropria_nfe
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.NumNfle_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NumNfle_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.NumNfle_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumNfle_nfe
            End If
            If String.IsNullOrEmpty(DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodFisc_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.CodFisc_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.CodFisc_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodFisc_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.NumCsf_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NumCsf_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.NumCsf_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumCsf_nfe
            End If
            ' The Reinf send value is nulled only when the DTO flags it. Otherwise it is copied
            ' whatever its value.
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.EnviarSPEDReinf_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.EnviarSPEDReinf_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.EnviarSPEDReinf_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.EnviarSPEDReinf_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.CodigoTtsr_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.CodigoTtsr_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.CodigoTtsr_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodigoTtsr_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.CodigoTnrr_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.CodigoTnrr_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.CodigoTnrr_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodigoTnrr_nfe
            End If
            ' Obra_nfe is checked by flag and is separate from the text field ObraRelAdm_nfe on
            ' 114. Each one is nulled only from its own source.
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.Obra_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.Obra_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.Obra_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Obra_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.CodTributacaoMunicipio_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.CodTributacaoMunicipio_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.CodTributacaoMunicipio_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodTributacaoMunicipio_nfe
            End If
            If DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.CEIObra_nfe) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.CEIObra_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.CEIObra_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CEIObra_nfe
            End If
            ' Origem_nfe is copied with no test.
            NotaFiscalEntrada.NotaFiscalEnt.Origem_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.Origem_nfe
            ' These four values are set on NotaFiscalEntrada itself, not on its NotaFiscalEnt record. They
            ' are not columns, so no null handling applies to them.
            NotaFiscalEntrada.NaoRealizouApuracaoICMS = DtoNotaFiscalEnt.NaoRealizouApuracaoICMS
            NotaFiscalEntrada.UsuarioTemPermissaoEConfirmouAlteracao = DtoNotaFiscalEnt.UsuarioTemPermissaoEConfirmouAlteracao
            NotaFiscalEntrada.NotaFiscalAvulsa = DtoNotaFiscalEnt.NotaFiscalAvulsa
            NotaFiscalEntrada.VincCaixaObra = DtoNotaFiscalEnt.VincCaixaObra
            ' These three are copied without a test, but the draw date on 210 follows its flag. A
            ' prize value of, say, 150 is therefore stored even when the draw date ends up null.
            NotaFiscalEntrada.NotaFiscalEnt.RatearImpostosRetidos_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.RatearImpostosRetidos_nfe
            NotaFiscalEntrada.NotaFiscalEnt.PgtoPremiacaoREINF_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.PgtoPremiacaoREINF_nfe
            NotaFiscalEntrada.NotaFiscalEnt.ValorPremioREINF_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.ValorPremioREINF_nfe
            If (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.DataSorteioREINF_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.DataSorteioREINF_nfe)
            Else
                NotaFiscalEntrada.NotaFiscalEnt.DataSorteioREINF_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.DataSorteioREINF_nfe
            End If

            ' From here on the condition is negated and the branches are swapped, but the result
            ' is the same as the blocks above: copy when not flagged, null when flagged. Keep each
            ' pair intact when reordering.
            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.CodigoNbs_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.CodigoNbs_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.CodigoNbs_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.CodigoNbs_nfe)
            End If

            ' NumCTCBS_nfe, ClassTribCBS_nfe, NumSTCBS_nfe and STCBS_nfe are each checked against
            ' their own flag. The DTO can therefore deliver any mix of present and null values
            ' among them.
            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.NumCTCBS_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.NumCTCBS_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumCTCBS_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NumCTCBS_nfe)
            End If

            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.ClassTribCBS_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.ClassTribCBS_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.ClassTribCBS_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.ClassTribCBS_nfe)
            End If

            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.NumSTCBS_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.NumSTCBS_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.NumSTCBS_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.NumSTCBS_nfe)

            End If

            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.STCBS_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.STCBS_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.STCBS_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.STCBS_nfe)
            End If

            ' The NF-e purpose, debit type and credit type each follow their own null flag, in the
            ' same inverted form.
            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.FinalidadeNFe_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.FinalidadeNFe_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.FinalidadeNFe_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.FinalidadeNFe_nfe)
            End If

            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.TipoDebito_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.TipoDebito_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.TipoDebito_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.TipoDebito_nfe)
            End If

            If Not (DtoNotaFiscalEnt.infoNotasFiscaisEnt.IsColumnNull(DtoNotaFiscalEnt.infoNotasFiscaisEnt.ColumnNames.TipoCredito_nfe)) Then
                NotaFiscalEntrada.NotaFiscalEnt.TipoCredito_nfe = DtoNotaFiscalEnt.infoNotasFiscaisEnt.TipoCredito_nfe
            Else
                NotaFiscalEntrada.NotaFiscalEnt.SetColumnNull(NotaFiscalEntrada.NotaFiscalEnt.ColumnNames.TipoCredito_nfe)
            End If
        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace. The
            ' caller sees the failing property assignment, not this handler.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the electronic invoice record. Empresa and number are read from NotaFiscalEntrada.NotaFiscalEnt,
    ''' not from infoNotaFiscalEntElet, so TraduzirDTONotaFiscalEnt must run first. If it has not,
    ''' both keys take whatever NotaFiscalEnt held before.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalEntElet(ByRef NotaFiscalEntrada As ClassesDeNegocio.NFEntrada.NotaFiscalEnt, ByVal infoNotaFiscalEntElet As NotaFiscalEntEletInfo)
        ' As in the header method, a failure leaves the fields already assigned in place.
        Try
            ' For example, if the header was filled with Empresa_nfe = 5 and Num_nfe = 120, this
            ' record gets Empresa_nfee = 5 and NumNfe_nfee = 120, whatever the electronic info
            ' object carries.
            NotaFiscalEntrada.NotaFiscalEntElet.Empresa_nfee = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            ' Num_nfe becomes NumNfe_nfee. The header and the electronic record share this key
            ' only because it is copied from NotaFiscalEnt at this point.
            NotaFiscalEntrada.NotaFiscalEntElet.NumNfe_nfee = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
            ' An empty operation nature becomes a null. This record uses SetColumnNullBase, not
            ' the SetColumnNull used on NotaFiscalEnt, so keep the matching call when adding fields.
            If String.IsNullOrEmpty(infoNotaFiscalEntElet.NaturezaOperacaoNFe_nfee) Then
                NotaFiscalEntrada.NotaFiscalEntElet.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntElet.ColumnNames.NaturezaOperacaoNFe_nfee)
            Else
                NotaFiscalEntrada.NotaFiscalEntElet.NaturezaOperacaoNFe_nfee = infoNotaFiscalEntElet.NaturezaOperacaoNFe_nfee
            End If
            ' Situacao_nfee and CRT_nfee are copied with no null test. Only the operation nature
            ' gets the empty-to-null treatment in this method.
            NotaFiscalEntrada.NotaFiscalEntElet.Situacao_nfee = infoNotaFiscalEntElet.Situacao_nfee
            NotaFiscalEntrada.NotaFiscalEntElet.CRT_nfee = infoNotaFiscalEntElet.CRT_nfee
        Catch ex As Exception
            ' The exception is rethrown unchanged, so errors from this method look the same to the
            ' caller as errors from the header translation.
            Throw
        End Try
    End Sub

#End Region

End Class
