' Part of the partial class _NotasFiscaisEnt: it checks each info object before any write and then
' either applies it to the loaded recordset or passes it to the base entity. AddNew works like an
' upsert within the loaded rows. It moves to the row whose primary key matches the info, or
' appends a new row, and then copies every column onto that current row. Insert and Alter validate
' the object and then delegate to the base class. The two Delete overloads meet in the object
' overload, which deletes through the base class and then removes the matching loaded row while
' keeping the caller's position and filter.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotasFiscaisEnt
    Inherits SqlClientEntity

    ''' <summary>
    ''' Adiciona um novo objeto ao recordset da classe
    '''  </summary>
    ''' <param name="objNotasFiscaisEntInfo">Objeto a ser adicionado</param>
    ''' <remarks></remarks>
    Public Overloads Sub AddNew(ByVal objNotasFiscaisEntInfo As NotasFiscaisEntInfo)
        Try
            ValidaDados(objNotasFiscaisEntInfo)
            ' Under Option Strict Off the integer RowCount acts as a Boolean, so any nonzero count
            ' is True. With zero loaded rows the key search is skipped and a row is appended
            ' straight away.
            If Me.RowCount Then
                ' Moves the cursor to the loaded row whose key matches the info. The Delete
                ' overloads show the key to be Empresa_nfe plus Num_nfe.
                Me.FindByPrimaryKey(objNotasFiscaisEntInfo)
                ' EOF after the search means no loaded row has this key, so a new row is appended.
                ' Otherwise the cursor stays on the found row and the assignments below overwrite
                ' it. For example, with a loaded row (Empresa_nfe 1, Num_nfe 50), an info with
                ' 1/50 updates that row, while 1/51 appends a second one.
                If Me.DefaultView.EOF Then
                    Me.AddNew()
                End If
            Else
                ' The recordset is empty, so there is nothing to search and a new row is always
                ' appended.
                Me.AddNew()
            End If

            ' Every assignment from here on writes to whichever row is current, found or new, so
            ' the positioning above must come first. Columns assigned without an IsColumnNull
            ' check, like this one, are copied as they are, with no null handling.
            Empresa_nfe = objNotasFiscaisEntInfo.Empresa_nfe
            Serie_nfe = objNotasFiscaisEntInfo.Serie_nfe
            CodPes_nfe = objNotasFiscaisEntInfo.CodPes_nfe
            Especie_nfe = objNotasFiscaisEntInfo.Especie_nfe
            ' Each nullable column follows this pattern. The source info is asked whether the
            ' column is null and, if so, the target column is set null instead of reading the
            ' typed property. A null in the info therefore also clears a value already present on
            ' a found row.
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumNfAux_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumNfAux_nfe)
            Else
                NumNfAux_nfe = objNotasFiscaisEntInfo.NumNfAux_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.Usuario_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.Usuario_nfe)
            Else
                Usuario_nfe = objNotasFiscaisEntInfo.Usuario_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.Tipo_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.Tipo_nfe)
            Else
                Tipo_nfe = objNotasFiscaisEntInfo.Tipo_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.IESubst_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.IESubst_nfe)
            Else
                IESubst_nfe = objNotasFiscaisEntInfo.IESubst_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataEmis_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataEmis_nfe)
            Else
                DataEmis_nfe = objNotasFiscaisEntInfo.DataEmis_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataSaiEnt_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataSaiEnt_nfe)
            Else
                DataSaiEnt_nfe = objNotasFiscaisEntInfo.DataSaiEnt_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.PracaPgto_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.PracaPgto_nfe)
            Else
                PracaPgto_nfe = objNotasFiscaisEntInfo.PracaPgto_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.UfPgto_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.UfPgto_nfe)
            Else
                UfPgto_nfe = objNotasFiscaisEntInfo.UfPgto_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.ValorTotNota_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.ValorTotNota_nfe)
            Else
                ValorTotNota_nfe = objNotasFiscaisEntInfo.ValorTotNota_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.UFNf_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.UFNf_nfe)
            Else
                UFNf_nfe = objNotasFiscaisEntInfo.UFNf_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.Obs_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.Obs_nfe)
            Else
                Obs_nfe = objNotasFiscaisEntInfo.Obs_nfe
            End If
            ' Status_nfe has no null check and is always copied from the info.
            Status_nfe = objNotasFiscaisEntInfo.Status_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodServAux_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodServAux_nfe)
            Else
                CodServAux_nfe = objNotasFiscaisEntInfo.CodServAux_nfe
            End If
            ' DataCad_nfe is copied directly, so the info must carry a value for it.
            DataCad_nfe = objNotasFiscaisEntInfo.DataCad_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.UsrCadStatus_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.UsrCadStatus_nfe)
            Else
                UsrCadStatus_nfe = objNotasFiscaisEntInfo.UsrCadStatus_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataCadStatus_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataCadStatus_nfe)
            Else
                DataCadStatus_nfe = objNotasFiscaisEntInfo.DataCadStatus_nfe
            End If
            ' EmpresaEscr_nfe and Num_nfe are copied unconditionally. On a found row, Num_nfe
            ' receives the same value it was located by.
            EmpresaEscr_nfe = objNotasFiscaisEntInfo.EmpresaEscr_nfe
            Num_nfe = objNotasFiscaisEntInfo.Num_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.EspecieAux_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.EspecieAux_nfe)
            Else
                EspecieAux_nfe = objNotasFiscaisEntInfo.EspecieAux_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.SerieAux_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.SerieAux_nfe)
            Else
                SerieAux_nfe = objNotasFiscaisEntInfo.SerieAux_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumMnf_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumMnf_nfe)
            Else
                NumMnf_nfe = objNotasFiscaisEntInfo.NumMnf_nfe
            End If
            ' NfEletronica_nfe has no null branch, so the info's value is always written.
            NfEletronica_nfe = objNotasFiscaisEntInfo.NfEletronica_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NaturezaOperacaoAux_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NaturezaOperacaoAux_nfe)
            Else
                NaturezaOperacaoAux_nfe = objNotasFiscaisEntInfo.NaturezaOperacaoAux_nfe
            End If
            ' OptanteSimplesNacional_nfe and SPEDPisCofins_nfe below are copied without a null
            ' check.
            OptanteSimplesNacional_nfe = objNotasFiscaisEntInfo.OptanteSimplesNacional_nfe
            SPEDPisCofins_nfe = objNotasFiscaisEntInfo.SPEDPisCofins_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.ObraRelAdm_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.ObraRelAdm_nfe)
            Else
                ObraRelAdm_nfe = objNotasFiscaisEntInfo.ObraRelAdm_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumRelAdm_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumRelAdm_nfe)
            Else
                NumRelAdm_nfe = objNotasFiscaisEntInfo.NumRelAdm_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.ChaveNFe_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.ChaveNFe_nfe)
            Else
                ChaveNFe_nfe = objNotasFiscaisEntInfo.ChaveNFe_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumCid_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumCid_nfe)
            Else
                NumCid_nfe = objNotasFiscaisEntInfo.NumCid_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.ClasseConsumo_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.ClasseConsumo_nfe)
            Else
                ClasseConsumo_nfe = objNotasFiscaisEntInfo.ClasseConsumo_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoLigacao_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoLigacao_nfe)
            Else
                TipoLigacao_nfe = objNotasFiscaisEntInfo.TipoLigacao_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.GrupoTensao_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.GrupoTensao_nfe)
            Else
                GrupoTensao_nfe = objNotasFiscaisEntInfo.GrupoTensao_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoAssinante_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoAssinante_nfe)
            Else
                TipoAssinante_nfe = objNotasFiscaisEntInfo.TipoAssinante_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.Anexos_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.Anexos_nfe)
            Else
                Anexos_nfe = objNotasFiscaisEntInfo.Anexos_nfe
            End If
            ' NFePropria_nfe is copied unconditionally, like the other non-nullable columns.
            NFePropria_nfe = objNotasFiscaisEntInfo.NFePropria_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumNfle_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumNfle_nfe)
            Else
                NumNfle_nfe = objNotasFiscaisEntInfo.NumNfle_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodFisc_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodFisc_nfe)
            Else
                CodFisc_nfe = objNotasFiscaisEntInfo.CodFisc_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumCsf_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumCsf_nfe)
            Else
                NumCsf_nfe = objNotasFiscaisEntInfo.NumCsf_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumApd_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumApd_nfe)
            Else
                NumApd_nfe = objNotasFiscaisEntInfo.NumApd_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.EnviarSPEDReinf_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.EnviarSPEDReinf_nfe)
            Else
                EnviarSPEDReinf_nfe = objNotasFiscaisEntInfo.EnviarSPEDReinf_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodigoTtsr_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodigoTtsr_nfe)
            Else
                CodigoTtsr_nfe = objNotasFiscaisEntInfo.CodigoTtsr_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.Obra_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.Obra_nfe)
            Else
                Obra_nfe = objNotasFiscaisEntInfo.Obra_nfe
            End If
            ' TipoContribuinteICMS_nfe is always assigned, with no null handling.
            TipoContribuinteICMS_nfe = objNotasFiscaisEntInfo.TipoContribuinteICMS_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodTributacaoMunicipio_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodTributacaoMunicipio_nfe)
            Else
                CodTributacaoMunicipio_nfe = objNotasFiscaisEntInfo.CodTributacaoMunicipio_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.CEIObra_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.CEIObra_nfe)
            Else
                CEIObra_nfe = objNotasFiscaisEntInfo.CEIObra_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.Origem_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.Origem_nfe)
            Else
                Origem_nfe = objNotasFiscaisEntInfo.Origem_nfe
            End If
            ' RatearImpostosRetidos_nfe is written directly from the info.
            RatearImpostosRetidos_nfe = objNotasFiscaisEntInfo.RatearImpostosRetidos_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodigoTnrr_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodigoTnrr_nfe)
            Else
                CodigoTnrr_nfe = objNotasFiscaisEntInfo.CodigoTnrr_nfe
            End If
            ' PgtoPremiacaoREINF_nfe is copied unconditionally, while the related
            ' DataSorteioREINF_nfe below may be set null.
            PgtoPremiacaoREINF_nfe = objNotasFiscaisEntInfo.PgtoPremiacaoREINF_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataSorteioREINF_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.DataSorteioREINF_nfe)
            Else
                DataSorteioREINF_nfe = objNotasFiscaisEntInfo.DataSorteioREINF_nfe
            End If
            ' ValorPremioREINF_nfe is assigned without a null check, even when the draw date above
            ' was set null.
            ValorPremioREINF_nfe = objNotasFiscaisEntInfo.ValorPremioREINF_nfe
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodigoNbs_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.CodigoNbs_nfe)
            Else
                CodigoNbs_nfe = objNotasFiscaisEntInfo.CodigoNbs_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.FinalidadeNFe_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.FinalidadeNFe_nfe)
            Else
                FinalidadeNFe_nfe = objNotasFiscaisEntInfo.FinalidadeNFe_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoDebito_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoDebito_nfe)
            Else
                TipoDebito_nfe = objNotasFiscaisEntInfo.TipoDebito_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoCredito_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.TipoCredito_nfe)
            Else
                TipoCredito_nfe = objNotasFiscaisEntInfo.TipoCredito_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.STCBS_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.STCBS_nfe)
            Else
                STCBS_nfe = objNotasFiscaisEntInfo.STCBS_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumSTCBS_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumSTCBS_nfe)
            Else
                NumSTCBS_nfe = objNotasFiscaisEntInfo.NumSTCBS_nfe
            End If
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.ClassTribCBS_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.ClassTribCBS_nfe)
            Else
                ClassTribCBS_nfe = objNotasFiscaisEntInfo.ClassTribCBS_nfe
            End If
            ' NumCTCBS_nfe is the last column copied. A column added to the table is only carried
            ' over if a matching block is added here.
            If objNotasFiscaisEntInfo.IsColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumCTCBS_nfe) Then
                SetColumnNull(objNotasFiscaisEntInfo.ColumnNames.NumCTCBS_nfe)
            Else
                NumCTCBS_nfe = objNotasFiscaisEntInfo.NumCTCBS_nfe
            End If

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. Assignments already made to the
            ' current row stay in place, since nothing is undone before rethrowing.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insere um objeto no banco de dados
    ''' </summary>
    ''' <param name="objNotasFiscaisEntInfo">Objeto a ser inserido</param>
    ''' <remarks></remarks>
    Public Overloads Sub Insert(ByVal objNotasFiscaisEntInfo As NotasFiscaisEntInfo)
        Try
            ' Validation runs first, so the base insert is only reached when ValidaDados returns
            ' without throwing.
            ValidaDados(objNotasFiscaisEntInfo)
            ' Unlike AddNew, this passes the info to the base class and does not position on or
            ' edit a loaded row here.
            MyBase.Insert(objNotasFiscaisEntInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera um objeto no banco de dados
    ''' </summary>
    ''' <param name="objNotasFiscaisEntInfo">Objeto a ser alterado</param>
    ''' <remarks></remarks>
    Public Overloads Sub Alter(ByVal objNotasFiscaisEntInfo As NotasFiscaisEntInfo)
        Try
            ' Validation comes before the base update, so a rejected object never reaches
            ' MyBase.Alter.
            ValidaDados(objNotasFiscaisEntInfo)
            MyBase.Alter(objNotasFiscaisEntInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um objeto do banco de dados
    ''' </summary>
    ''' <param name="Empresa_nfe">Chave (primária) Empresa_nfe de Objeto a ser excluído</param>
    ''' <param name="Num_nfe">Chave (primária) Num_nfe de Objeto a ser excluído</param>
    ''' <remarks></remarks>
    Public Overloads Sub Delete(ByVal Empresa_nfe As Int16, ByVal Num_nfe As Int32)
        Try
            ' The key is checked before the info is built. The object overload calls ValidaDELETE
            ' again with the same two values, so on this path the check runs twice.
            ValidaDELETE(Empresa_nfe, Num_nfe)
            ' Only the two key columns are filled in, because the object overload uses nothing but
            ' Empresa_nfe and Num_nfe to validate and find the row.
            Dim objNotasFiscaisEntInfo As New NotasFiscaisEntInfo

            objNotasFiscaisEntInfo.Empresa_nfe = Empresa_nfe
            objNotasFiscaisEntInfo.Num_nfe = Num_nfe
            ' Passing the object on means the database delete and the removal of the loaded row
            ' happen in one place for both overloads.
            Delete(objNotasFiscaisEntInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui um objeto do banco de dados
    ''' </summary>
    ''' <param name="objNotasFiscaisEntInfo">Objeto a ser excluído</param>
    ''' <remarks></remarks>
    Public Overloads Sub Delete(ByVal objNotasFiscaisEntInfo As NotasFiscaisEntInfo)
        Dim self As New NotasFiscaisEnt
        Dim objNotasFiscaisEntInfoFind As NotasFiscaisEntInfo
        Try
            ' Only the key values are checked. Any other fields on the info play no part in
            ' deciding whether the delete is allowed.
            ValidaDELETE(objNotasFiscaisEntInfo.Empresa_nfe, objNotasFiscaisEntInfo.Num_nfe)
            ' The database delete happens first. If it throws, the catch rethrows before the local
            ' recordset is touched, so the loaded rows stay as they were.
            MyBase.Delete(objNotasFiscaisEntInfo)
            ' Local cleanup is only attempted when rows are loaded. With zero rows the delete ends
            ' after the base call.
            If Me.RowCount Then
                ' Paired with RestaurarPosicaoFiltro below, so the caller's current position and
                ' filter come back after FindByPrimaryKey has moved the cursor.
                ArmazenarPosicaoEFiltro()
                ' A fresh object holding only the key is used for the search, so the lookup
                ' depends on Empresa_nfe and Num_nfe alone.
                objNotasFiscaisEntInfoFind = New NotasFiscaisEntInfo
                objNotasFiscaisEntInfoFind.Empresa_nfe = objNotasFiscaisEntInfo.Empresa_nfe
                objNotasFiscaisEntInfoFind.Num_nfe = objNotasFiscaisEntInfo.Num_nfe
                Me.FindByPrimaryKey(objNotasFiscaisEntInfoFind)
                ' When the deleted key was never among the loaded rows, the search ends at EOF and
                ' nothing is removed locally.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both calls to the row just found. AcceptChanges
                    ' follows at once because the database row was already removed by
                    ' MyBase.Delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restoration runs whether or not a matching row was found, so the caller gets
                ' back the position and filter it had before.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
