' Maps a service-total record, keyed by the pair Empresa_nfets and NumNfe_nfets, between a
' NotaFiscalEntTotalServicoInfo object and the row set held by the SqlClientEntity base, and
' validates each write. AddNew copies an info object into the loaded rows, reusing the row with
' the same key if one exists and appending one otherwise. Insert and Alter validate the info
' object and pass it to the base. Both Delete overloads pass through ValidaDELETE and then the
' base Delete; afterwards any matching row that is already loaded is removed in memory as well.
' The base's loaded rows, its DefaultView cursor and the saved position and filter are state
' shared by all these methods, so each method's lookup moves the cursor that later calls see.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits SqlClientEntity
#Region "             Métodos            "
    ''' <summary>
    ''' Works like an upsert on the loaded rows: the field assignments that follow are written to
    ''' whichever row is current after this branching, so the branching decides between overwriting
    ''' and appending.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalEntTotalServicoInfo As NotaFiscalEntTotalServicoInfo)
        Try
            ' Validation runs before any cursor movement, so input that fails it leaves the loaded
            ' rows and the current position untouched.
            ValidaDados(objNotaFiscalEntTotalServicoInfo)
            ' With no rows loaded there is nothing to match, so the key lookup is skipped and a
            ' row is appended directly; for example, RowCount 0 goes straight to the Else branch.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey uses only the key columns of the info object and moves the
                ' cursor, so it must run before the assignments below.
                MyBase.FindByPrimaryKey(objNotaFiscalEntTotalServicoInfo)
                ' EOF after the lookup means no loaded row has this key, so a new row is added.
                ' Otherwise the cursor stays on the found row: with RowCount 3 and key (1, 250)
                ' already loaded, no row is added and the assignments overwrite that row.
                If Me.DefaultView.EOF Then MyBase.AddNew()
            Else
                ' The empty case always appends, since a key lookup would have nothing to search.
                MyBase.AddNew()
            End If
            ' The two key columns are written first and without a null check, which keeps a reused
            ' row on the same key and gives an appended row its identity.
            Empresa_nfets = objNotaFiscalEntTotalServicoInfo.Empresa_nfets
            NumNfe_nfets = objNotaFiscalEntTotalServicoInfo.NumNfe_nfets
            ' Columns that may be null in the source are guarded this way: a null in the info
            ' object becomes a null mark on the row through SetColumnNull, and the property getter
            ' is not read. The pattern repeats for the ISS percentage, the tax codes, the NumCimp
            ' columns, TipoINSSAdicional_nfets and the CBS/IBS codes.
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.ISSNota_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.ISSNota_nfets)
            Else
                ISSNota_nfets = objNotaFiscalEntTotalServicoInfo.ISSNota_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.PorcISS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.PorcISS_nfets)
            Else
                PorcISS_nfets = objNotaFiscalEntTotalServicoInfo.PorcISS_nfets
            End If
            ' From here on, columns without the IsColumnNull check are copied by value
            ' unconditionally, whatever state the source column is in.
            ValTotServ_nfets = objNotaFiscalEntTotalServicoInfo.ValTotServ_nfets
            OrigemBaseCalcISS_nfets = objNotaFiscalEntTotalServicoInfo.OrigemBaseCalcISS_nfets
            ValISS_nfets = objNotaFiscalEntTotalServicoInfo.ValISS_nfets
            DeduzirNfISS_nfets = objNotaFiscalEntTotalServicoInfo.DeduzirNfISS_nfets
            PorcIRRF_nfets = objNotaFiscalEntTotalServicoInfo.PorcIRRF_nfets
            OrigemBaseCalcIRRF_nfets = objNotaFiscalEntTotalServicoInfo.OrigemBaseCalcIRRF_nfets
            ValIRRF_nfets = objNotaFiscalEntTotalServicoInfo.ValIRRF_nfets
            DeduzirNfIRRF_nfets = objNotaFiscalEntTotalServicoInfo.DeduzirNfIRRF_nfets
            PorcPIS_nfets = objNotaFiscalEntTotalServicoInfo.PorcPIS_nfets
            OrigemBaseCalcPIS_nfets = objNotaFiscalEntTotalServicoInfo.OrigemBaseCalcPIS_nfets
            ValPIS_nfets = objNotaFiscalEntTotalServicoInfo.ValPIS_nfets
            DeduzirNfPIS_nfets = objNotaFiscalEntTotalServicoInfo.DeduzirNfPIS_nfets
            PorcCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.PorcCOFINS_nfets
            OrigemBaseCalcCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.OrigemBaseCalcCOFINS_nfets
            ValCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.ValCOFINS_nfets
            DeduzirNfCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.DeduzirNfCOFINS_nfets
            PorcCSSL_nfets = objNotaFiscalEntTotalServicoInfo.PorcCSSL_nfets
            OrigemBaseCalcCSSL_nfets = objNotaFiscalEntTotalServicoInfo.OrigemBaseCalcCSSL_nfets
            ValCSSL_nfets = objNotaFiscalEntTotalServicoInfo.ValCSSL_nfets
            DeduzirNfCSSL_nfets = objNotaFiscalEntTotalServicoInfo.DeduzirNfCSSL_nfets
            PorcINSS_nfets = objNotaFiscalEntTotalServicoInfo.PorcINSS_nfets
            OrigemBaseCalcINSS_nfets = objNotaFiscalEntTotalServicoInfo.OrigemBaseCalcINSS_nfets
            ValINSS_nfets = objNotaFiscalEntTotalServicoInfo.ValINSS_nfets
            DeduzirNfINSS_nfets = objNotaFiscalEntTotalServicoInfo.DeduzirNfINSS_nfets
            ValBenSociais_nfets = objNotaFiscalEntTotalServicoInfo.ValBenSociais_nfets
            ' Each tax code column is handled on its own, so a null code for one tax does not
            ' affect the codes of the others.
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoIRRF_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoIRRF_nfets)
            Else
                CodImpostoIRRF_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoIRRF_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoPIS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoPIS_nfets)
            Else
                CodImpostoPIS_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoPIS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoCOFINS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoCOFINS_nfets)
            Else
                CodImpostoCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoCOFINS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoCSSL_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoCSSL_nfets)
            Else
                CodImpostoCSSL_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoCSSL_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoINSS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoINSS_nfets)
            Else
                CodImpostoINSS_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoINSS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoISS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoISS_nfets)
            Else
                CodImpostoISS_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoISS_nfets
            End If
            ' Percentage-of-base and base-value pairs for each tax are copied side by side;
            ' nothing here recomputes one from the other, so the caller must supply consistent
            ' values.
            PorcBaseCalculoISS_nfets = objNotaFiscalEntTotalServicoInfo.PorcBaseCalculoISS_nfets
            ValBaseCalculoISS_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCalculoISS_nfets
            PorcBaseCalculoIRRF_nfets = objNotaFiscalEntTotalServicoInfo.PorcBaseCalculoIRRF_nfets
            ValBaseCalculoIRRF_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCalculoIRRF_nfets
            PorcBaseCalculoPIS_nfets = objNotaFiscalEntTotalServicoInfo.PorcBaseCalculoPIS_nfets
            ValBaseCalculoPIS_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCalculoPIS_nfets
            PorcBaseCalculoCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.PorcBaseCalculoCOFINS_nfets
            ValBaseCalculoCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCalculoCOFINS_nfets
            PorcBaseCalculoCSSL_nfets = objNotaFiscalEntTotalServicoInfo.PorcBaseCalculoCSSL_nfets
            ValBaseCalculoCSSL_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCalculoCSSL_nfets
            PorcBaseCalculoINSS_nfets = objNotaFiscalEntTotalServicoInfo.PorcBaseCalculoINSS_nfets
            ValBaseCalculoINSS_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCalculoINSS_nfets
            ' Deduction-portion and credit base/value columns are plain copies with no null
            ' handling.
            ValParcDeduzirIRRF_nfets = objNotaFiscalEntTotalServicoInfo.ValParcDeduzirIRRF_nfets
            ValBasePisCredito_nfets = objNotaFiscalEntTotalServicoInfo.ValBasePisCredito_nfets
            ValPisCredito_nfets = objNotaFiscalEntTotalServicoInfo.ValPisCredito_nfets
            ValBaseCofinsCredito_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCofinsCredito_nfets
            ValCofinsCredito_nfets = objNotaFiscalEntTotalServicoInfo.ValCofinsCredito_nfets
            ' NumCimp columns for each tax follow the null-preserving pattern. Note that the CSLL
            ' spelling here differs from the CSSL columns above, and each name must match its own
            ' property and ColumnNames entry.
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpISS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpISS_nfets)
            Else
                NumCimpISS_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpISS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpIRRF_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpIRRF_nfets)
            Else
                NumCimpIRRF_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpIRRF_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpPIS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpPIS_nfets)
            Else
                NumCimpPIS_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpPIS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpCOFINS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpCOFINS_nfets)
            Else
                NumCimpCOFINS_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpCOFINS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpCSLL_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpCSLL_nfets)
            Else
                NumCimpCSLL_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpCSLL_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpINSS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpINSS_nfets)
            Else
                NumCimpINSS_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpINSS_nfets
            End If
            ' The additional-INSS group mixes plain copies with a null-checked type column at
            ' TipoINSSAdicional_nfets.
            OrigemBaseCalcINSSAdicional_nfets = objNotaFiscalEntTotalServicoInfo.OrigemBaseCalcINSSAdicional_nfets
            PorcBaseCalculoINSSAdicional_nfets = objNotaFiscalEntTotalServicoInfo.PorcBaseCalculoINSSAdicional_nfets
            PorcINSSAdicional_nfets = objNotaFiscalEntTotalServicoInfo.PorcINSSAdicional_nfets
            DeduzirNfINSSAdicional_nfets = objNotaFiscalEntTotalServicoInfo.DeduzirNfINSSAdicional_nfets
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.TipoINSSAdicional_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.TipoINSSAdicional_nfets)
            Else
                TipoINSSAdicional_nfets = objNotaFiscalEntTotalServicoInfo.TipoINSSAdicional_nfets
            End If
            ValINSSAdicional_nfets = objNotaFiscalEntTotalServicoInfo.ValINSSAdicional_nfets
            ValBaseCalculoINSSAdicional_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCalculoINSSAdicional_nfets
            ' XML-difference flags, one per tax, are copied without a null check.
            ISSPossuiDiferencaXML_nfets = objNotaFiscalEntTotalServicoInfo.ISSPossuiDiferencaXML_nfets
            IRRFPossuiDiferencaXML_nfets = objNotaFiscalEntTotalServicoInfo.IRRFPossuiDiferencaXML_nfets
            PISPossuiDiferencaXML_nfets = objNotaFiscalEntTotalServicoInfo.PISPossuiDiferencaXML_nfets
            COFINSPossuiDiferencaXML_nfets = objNotaFiscalEntTotalServicoInfo.COFINSPossuiDiferencaXML_nfets
            CSLLPossuiDiferencaXML_nfets = objNotaFiscalEntTotalServicoInfo.CSLLPossuiDiferencaXML_nfets
            INSSPossuiDiferencaXML_nfets = objNotaFiscalEntTotalServicoInfo.INSSPossuiDiferencaXML_nfets
            ' CBS and IBS (state and municipal) rates, effective rates, base and values are plain
            ' copies; only their NumCimp and code columns below keep nulls.
            PorcCBS_nfets = objNotaFiscalEntTotalServicoInfo.PorcCBS_nfets
            PorcCBSEfetiva_nfets = objNotaFiscalEntTotalServicoInfo.PorcCBSEfetiva_nfets
            PorcIBSUF_nfets = objNotaFiscalEntTotalServicoInfo.PorcIBSUF_nfets
            PorcIBSUFEfetiva_nfets = objNotaFiscalEntTotalServicoInfo.PorcIBSUFEfetiva_nfets
            PorcIBSMunicipio_nfets = objNotaFiscalEntTotalServicoInfo.PorcIBSMunicipio_nfets
            PorcIBSMunicipioEfetiva_nfets = objNotaFiscalEntTotalServicoInfo.PorcIBSMunicipioEfetiva_nfets
            ValBaseCBSIBS_nfets = objNotaFiscalEntTotalServicoInfo.ValBaseCBSIBS_nfets
            ValCBS_nfets = objNotaFiscalEntTotalServicoInfo.ValCBS_nfets
            ValIBSUF_nfets = objNotaFiscalEntTotalServicoInfo.ValIBSUF_nfets
            ValIBSMunicipio_nfets = objNotaFiscalEntTotalServicoInfo.ValIBSMunicipio_nfets
            ' The three NumCimp columns for CBS, IBS state and IBS municipality each preserve a
            ' source null independently.
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpCBS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpCBS_nfets)
            Else
                NumCimpCBS_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpCBS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpIBSUF_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpIBSUF_nfets)
            Else
                NumCimpIBSUF_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpIBSUF_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpIBSMun_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.NumCimpIBSMun_nfets)
            Else
                NumCimpIBSMun_nfets = objNotaFiscalEntTotalServicoInfo.NumCimpIBSMun_nfets
            End If
            PorcentReducaoCBS_nfets = objNotaFiscalEntTotalServicoInfo.PorcentReducaoCBS_nfets
            PorcentReducaoIBS_nfets = objNotaFiscalEntTotalServicoInfo.PorcentReducaoIBS_nfets
            ' The CBS/IBS code columns close the mapping; this is the last step before the row is
            ' left pending in the base's row set.
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoCBS_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoCBS_nfets)
            Else
                CodImpostoCBS_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoCBS_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoIBSUF_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoIBSUF_nfets)
            Else
                CodImpostoIBSUF_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoIBSUF_nfets
            End If
            If objNotaFiscalEntTotalServicoInfo.IsColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoIBSMun_nfets) Then
                SetColumnNull(objNotaFiscalEntTotalServicoInfo.ColumnNames.CodImpostoIBSMun_nfets)
            Else
                CodImpostoIBSMun_nfets = objNotaFiscalEntTotalServicoInfo.CodImpostoIBSMun_nfets
            End If
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see the exception
            ' exactly as raised; if an assignment fails, the fields set before it stay on the
            ' current row.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates with the same ValidaDados used by AddNew, then hands the whole info object to the
    ''' base Insert; nothing is copied into the loaded rows here.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objNotaFiscalEntTotalServicoInfo As NotaFiscalEntTotalServicoInfo)
        Try
            ValidaDados(objNotaFiscalEntTotalServicoInfo)
            MyBase.Insert(objNotaFiscalEntTotalServicoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same shape as Insert: validation first, so an object that fails ValidaDados never reaches
    ''' the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNotaFiscalEntTotalServicoInfo As NotaFiscalEntTotalServicoInfo)
        Try
            ValidaDados(objNotaFiscalEntTotalServicoInfo)
            MyBase.Alter(objNotaFiscalEntTotalServicoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that takes only the key values and builds a key-only info object for
    ''' the full overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_nfets As Int16, ByVal NumNfe_nfets As Int32)
        Try
            ' Checked here and checked again inside the other overload, so ValidaDELETE runs twice
            ' for each call made through this path.
            ValidaDELETE(Empresa_nfets, NumNfe_nfets)
            Dim objNotaFiscalEntTotalServicoInfo As New NotaFiscalEntTotalServicoInfo
            objNotaFiscalEntTotalServicoInfo.Empresa_nfets = Empresa_nfets
            objNotaFiscalEntTotalServicoInfo.NumNfe_nfets = NumNfe_nfets
            ' Overload resolution picks the info-object Delete, which carries out both the base
            ' deletion and the in-memory removal.
            Delete(objNotaFiscalEntTotalServicoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then keeps the loaded rows in step by removing the matching row
    ''' from the current view, if one is loaded.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNotaFiscalEntTotalServicoInfo As NotaFiscalEntTotalServicoInfo)
        Dim obj As New NotaFiscalEntTotalServico
        Try
            ' Only the two key values are validated; the other fields of the passed object play no
            ' part in deletion.
            ValidaDELETE(objNotaFiscalEntTotalServicoInfo.Empresa_nfets, objNotaFiscalEntTotalServicoInfo.NumNfe_nfets)
            ' The base deletion comes before the in-memory removal, so if it throws, the loaded
            ' rows are left as they were.
            MyBase.Delete(objNotaFiscalEntTotalServicoInfo)
            ' With no rows loaded there is nothing to remove from memory, and the position and
            ' filter are neither saved nor restored.
            If MyBase.RowCount <> 0 Then
                ' The lookup below moves the cursor, so position and filter are saved first and
                ' restored at the end. This way the caller's current row does not shift because of
                ' the delete.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh object holding only the two keys is used for the lookup, so
                ' FindByPrimaryKey sees exactly the key values that were just deleted.
                Dim infoClass As New NotaFiscalEntTotalServicoInfo
                infoClass.Empresa_nfets = objNotaFiscalEntTotalServicoInfo.Empresa_nfets
                infoClass.NumNfe_nfets = objNotaFiscalEntTotalServicoInfo.NumNfe_nfets
                MyBase.FindByPrimaryKey(infoClass)
                ' EOF means the deleted key was never loaded, and then only the position and
                ' filter are restored.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the deletion to the row the lookup positioned on,
                    ' leaving other loaded rows alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting changes only for the current record keeps pending edits on other
                    ' rows as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs only when the save above ran, because both calls sit inside the same
                ' RowCount check.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
End Class
