' Moves one record at a time between a `PendenciaFinanceiraHCMInfo` object and the current row of
' the entity's loaded recordset (`DefaultView`), and routes inserts, updates and deletes through
' the `SqlClientEntity` base. `AddNew` writes the record's values into the current row, reusing a
' row that matches the key or adding a new one, while `GetInfoData` reads the current row back
' into a fresh record. `Insert`, `Alter` and both `Delete` overloads call `ValidaDados` or
' `ValidaDELETE` before they hand off to the base class. The object-based `Delete` also removes
' the matching row from the loaded set and saves and restores the position and filter around that
' step. The nested `Parameters` class builds one command parameter per column from its name, type
' and size.
Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Fills the entity's current row from the record. The row is either an existing one that has
    ''' the same primary key or a newly added one, so for a key that is already loaded this acts as
    ''' an in-place overwrite rather than a second row. `Num_pfh` is not among the columns copied
    ''' here. The copy goes column by column: plain assignment for some columns, and an explicit
    ''' null check for the rest.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPendenciaFinanceiraHCMInfo As PendenciaFinanceiraHCMInfo)
        Try
            ' Validation comes before any row lookup or addition. If `ValidaDados` throws, the
            ' recordset has not yet been moved or extended.
            ValidaDados(objPendenciaFinanceiraHCMInfo)
            ' `RowCount` is used as a Boolean, so any nonzero count is `True`. For example, a
            ' count of 0 skips the search and goes straight to `MyBase.AddNew`, because there is
            ' nothing to match. A count of 5 runs the key lookup first.
            If RowCount Then
                ' The lookup uses the incoming record as the key source. The code then reads `EOF`
                ' on the view as "no match". When a match is found, that row stays current, and
                ' the assignments below overwrite it.
                Me.FindByPrimaryKey(objPendenciaFinanceiraHCMInfo)
                ' `EOF` after the search means no loaded row carries this key, so a new row is
                ' needed. Otherwise the found row is reused.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, a new row is always added, without checking for duplicates.
                MyBase.AddNew()
            End If
            ' These six columns are copied without any null check, as are `UsrCad_pfh`,
            ' `DtCad_pfh`, `Status_pfh`, `Empresa_pfh`, `FilialHCM_pfh` and `StatusTituloHCM_pfh`
            ' further down. The record is therefore expected to carry values for all of them.
            Me.NumIefh_pfh = objPendenciaFinanceiraHCMInfo.NumIefh_pfh
            Me.EmpresaHCM_pfh = objPendenciaFinanceiraHCMInfo.EmpresaHCM_pfh
            Me.DhiPen_pfh = objPendenciaFinanceiraHCMInfo.DhiPen_pfh
            Me.TipTit_pfh = objPendenciaFinanceiraHCMInfo.TipTit_pfh
            Me.CodFor_pfh = objPendenciaFinanceiraHCMInfo.CodFor_pfh
            Me.TipTis_pfh = objPendenciaFinanceiraHCMInfo.TipTis_pfh
            ' Each nullable column follows one rule: if the record marks it null, the row's column
            ' is set null; otherwise the value is copied. The explicit null matters when an
            ' existing row is reused. For example, if the row holds `CodCif_pfh` 12 and the record
            ' has it null, `SetColumnNull` clears the 12. Merely skipping the assignment would
            ' leave 12 in place.
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodCif_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodCif_pfh)
            Else
                Me.CodCif_pfh = objPendenciaFinanceiraHCMInfo.CodCif_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodTrs_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodTrs_pfh)
            Else
                Me.CodTrs_pfh = objPendenciaFinanceiraHCMInfo.CodTrs_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.SerNfi_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.SerNfi_pfh)
            Else
                Me.SerNfi_pfh = objPendenciaFinanceiraHCMInfo.SerNfi_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.VncTit_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.VncTit_pfh)
            Else
                Me.VncTit_pfh = objPendenciaFinanceiraHCMInfo.VncTit_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.ValTit_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.ValTit_pfh)
            Else
                Me.ValTit_pfh = objPendenciaFinanceiraHCMInfo.ValTit_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipCol_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipCol_pfh)
            Else
                Me.TipCol_pfh = objPendenciaFinanceiraHCMInfo.TipCol_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.NumCad_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.NumCad_pfh)
            Else
                Me.NumCad_pfh = objPendenciaFinanceiraHCMInfo.NumCad_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodCal_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodCal_pfh)
            Else
                Me.CodCal_pfh = objPendenciaFinanceiraHCMInfo.CodCal_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipCal_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipCal_pfh)
            Else
                Me.TipCal_pfh = objPendenciaFinanceiraHCMInfo.TipCal_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.IniPer_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.IniPer_pfh)
            Else
                Me.IniPer_pfh = objPendenciaFinanceiraHCMInfo.IniPer_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.IniFer_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.IniFer_pfh)
            Else
                Me.IniFer_pfh = objPendenciaFinanceiraHCMInfo.IniFer_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.DatDem_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.DatDem_pfh)
            Else
                Me.DatDem_pfh = objPendenciaFinanceiraHCMInfo.DatDem_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodDep_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodDep_pfh)
            Else
                Me.CodDep_pfh = objPendenciaFinanceiraHCMInfo.CodDep_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodSin_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodSin_pfh)
            Else
                Me.CodSin_pfh = objPendenciaFinanceiraHCMInfo.CodSin_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.RatGps_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.RatGps_pfh)
            Else
                Me.RatGps_pfh = objPendenciaFinanceiraHCMInfo.RatGps_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.ObsTit_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.ObsTit_pfh)
            Else
                Me.ObsTit_pfh = objPendenciaFinanceiraHCMInfo.ObsTit_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.StsOpr_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.StsOpr_pfh)
            Else
                Me.StsOpr_pfh = objPendenciaFinanceiraHCMInfo.StsOpr_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipAgr_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipAgr_pfh)
            Else
                Me.TipAgr_pfh = objPendenciaFinanceiraHCMInfo.TipAgr_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodRed_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodRed_pfh)
            Else
                Me.CodRed_pfh = objPendenciaFinanceiraHCMInfo.CodRed_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CtaFin_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CtaFin_pfh)
            Else
                Me.CtaFin_pfh = objPendenciaFinanceiraHCMInfo.CtaFin_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodNtg_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodNtg_pfh)
            Else
                Me.CodNtg_pfh = objPendenciaFinanceiraHCMInfo.CodNtg_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodCcu_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodCcu_pfh)
            Else
                Me.CodCcu_pfh = objPendenciaFinanceiraHCMInfo.CodCcu_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodRat_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodRat_pfh)
            Else
                Me.CodRat_pfh = objPendenciaFinanceiraHCMInfo.CodRat_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.OriGps_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.OriGps_pfh)
            Else
                Me.OriGps_pfh = objPendenciaFinanceiraHCMInfo.OriGps_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodOem_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodOem_pfh)
            Else
                Me.CodOem_pfh = objPendenciaFinanceiraHCMInfo.CodOem_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.DatEnt_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.DatEnt_pfh)
            Else
                Me.DatEnt_pfh = objPendenciaFinanceiraHCMInfo.DatEnt_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.DatEmi_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.DatEmi_pfh)
            Else
                Me.DatEmi_pfh = objPendenciaFinanceiraHCMInfo.DatEmi_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.ModPag_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.ModPag_pfh)
            Else
                Me.ModPag_pfh = objPendenciaFinanceiraHCMInfo.ModPag_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.FilSap_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.FilSap_pfh)
            Else
                Me.FilSap_pfh = objPendenciaFinanceiraHCMInfo.FilSap_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.GruCon_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.GruCon_pfh)
            Else
                Me.GruCon_pfh = objPendenciaFinanceiraHCMInfo.GruCon_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodRec_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodRec_pfh)
            Else
                Me.CodRec_pfh = objPendenciaFinanceiraHCMInfo.CodRec_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TitTer_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TitTer_pfh)
            Else
                Me.TitTer_pfh = objPendenciaFinanceiraHCMInfo.TitTer_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodUsu_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodUsu_pfh)
            Else
                Me.CodUsu_pfh = objPendenciaFinanceiraHCMInfo.CodUsu_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodBan_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodBan_pfh)
            Else
                Me.CodBan_pfh = objPendenciaFinanceiraHCMInfo.CodBan_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodAge_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.CodAge_pfh)
            Else
                Me.CodAge_pfh = objPendenciaFinanceiraHCMInfo.CodAge_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.NumTit_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.NumTit_pfh)
            Else
                Me.NumTit_pfh = objPendenciaFinanceiraHCMInfo.NumTit_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.IdProc_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.IdProc_pfh)
            Else
                Me.IdProc_pfh = objPendenciaFinanceiraHCMInfo.IdProc_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipOpe_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.TipOpe_pfh)
            Else
                Me.TipOpe_pfh = objPendenciaFinanceiraHCMInfo.TipOpe_pfh
            End If
            ' These three audit-style columns have no null branch, unlike their neighbours, so
            ' their values are always written to the row.
            Me.UsrCad_pfh = objPendenciaFinanceiraHCMInfo.UsrCad_pfh
            Me.DtCad_pfh = objPendenciaFinanceiraHCMInfo.DtCad_pfh
            Me.Status_pfh = objPendenciaFinanceiraHCMInfo.Status_pfh
            ' `LogErros_pfh` and `Anexos_pfh` use the same null-or-copy rule as the columns above,
            ' so a reused row also loses any earlier value here when the record marks them null.
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.LogErros_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.LogErros_pfh)
            Else
                Me.LogErros_pfh = objPendenciaFinanceiraHCMInfo.LogErros_pfh
            End If
            If objPendenciaFinanceiraHCMInfo.IsColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.Anexos_pfh) Then
                MyBase.SetColumnNull(objPendenciaFinanceiraHCMInfo.ColumnNames.Anexos_pfh)
            Else
                Me.Anexos_pfh = objPendenciaFinanceiraHCMInfo.Anexos_pfh
            End If
            ' The last three columns are copied unconditionally, as with the first group.
            Me.Empresa_pfh = objPendenciaFinanceiraHCMInfo.Empresa_pfh
            Me.FilialHCM_pfh = objPendenciaFinanceiraHCMInfo.FilialHCM_pfh
            Me.StatusTituloHCM_pfh = objPendenciaFinanceiraHCMInfo.StatusTituloHCM_pfh
        Catch ex As Exception
            ' A bare `Throw` rethrows the caught exception with its original stack trace, so
            ' callers see exactly what `ValidaDados` or the base class raised.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the record and then inserts it through the base class. It returns `Num_pfh` as it
    ''' stands in the record after the base call.
    ''' </summary>
    Public Function Insert(ByVal objPendenciaFinanceiraHCMInfo As PendenciaFinanceiraHCMInfo) As Integer
        Try
            ValidaDados(objPendenciaFinanceiraHCMInfo)
            ' The record object itself is passed on, so any value the base insert writes into it
            ' is visible on the next line.
            MyBase.Insert(objPendenciaFinanceiraHCMInfo)
            ' The return value is read from the record after the insert, not before it. Whatever
            ' `Num_pfh` holds once `MyBase.Insert` returns is what the caller receives.
            Return objPendenciaFinanceiraHCMInfo.Num_pfh
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and then delegates the update to the base class. Unlike `AddNew`, nothing here
    ''' touches the loaded rows or the current position.
    ''' </summary>
    Public Sub Alter(ByVal objPendenciaFinanceiraHCMInfo As PendenciaFinanceiraHCMInfo)
        Try
            ValidaDados(objPendenciaFinanceiraHCMInfo)
            MyBase.Alter(objPendenciaFinanceiraHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone. It checks the key and then builds a record holding only `Num_pfh` for
    ''' the object-based overload. That overload calls `ValidaDELETE` again, so the check runs twice
    ''' for the same key.
    ''' </summary>
    Public Sub Delete(ByVal Num_pfh As Integer)
        Try
            ' This check runs before the key-only record is built, so a rejected key never reaches
            ' the base delete.
            ValidaDELETE(Num_pfh)
            Dim objPendenciaFinanceiraHCMInfo As New PendenciaFinanceiraHCMInfo
            objPendenciaFinanceiraHCMInfo.Num_pfh = Num_pfh
            ' Passing a record with only the key set works because the overload uses nothing else
            ' from it: the validation, the base delete and the local lookup all go through
            ' `Num_pfh`.
            Me.Delete(objPendenciaFinanceiraHCMInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then keeps the loaded recordset in step by removing the
    ''' same key's row there as well. The position and filter are saved before the search and
    ''' restored after it.
    ''' </summary>
    Public Sub Delete(ByVal objPendenciaFinanceiraHCMInfo As PendenciaFinanceiraHCMInfo)
        Dim objSQLPendenciaFinanceiraHCM As New PendenciaFinanceiraHCM
        Try
            ValidaDELETE(objPendenciaFinanceiraHCMInfo.Num_pfh)
            ' The base delete happens first. The local row is only looked for afterwards, so if
            ' the base call throws, the loaded set is left as it was.
            MyBase.Delete(objPendenciaFinanceiraHCMInfo)
            ' `RowCount` is tested as a Boolean after the base delete. With zero loaded rows there
            ' is nothing to keep in step, and the position and filter are never saved.
            If RowCount Then
                ' Saves the current position and filter because `FindByPrimaryKey` below moves the
                ' current row. It is paired with `RestaurarPosicaoFiltro` at the end of this
                ' block.
                ArmazenarPosicaoEFiltro()

                Dim infoPendenciaFinanceiraHCM As New PendenciaFinanceiraHCMInfo
                infoPendenciaFinanceiraHCM.Num_pfh = objPendenciaFinanceiraHCMInfo.Num_pfh
                ' A separate key-only record is used for the search, so only `Num_pfh` decides
                ' which loaded row matches.
                Me.FindByPrimaryKey(infoPendenciaFinanceiraHCM)
                ' When the search reaches `EOF`, the key is not among the loaded rows and nothing
                ' is removed locally. Only the base delete took effect.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' `adAffectCurrent` limits the acceptance to the current record. Only the
                    ' deletion just made is committed into the loaded set, and pending changes on
                    ' other rows are left as they were.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Puts back the position and filter saved above, so a caller iterating the view
                ' resumes where it was before the delete.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds a new record from the current row each time it is called. Changing the returned
    ''' record does not change the row until it is passed back, for example to `AddNew` or `Alter`.
    ''' </summary>
    Public Function GetInfoData() As PendenciaFinanceiraHCMInfo
        Dim objPendenciaFinanceiraHCMInfo As New PendenciaFinanceiraHCMInfo
        ' Because of AndAlso, the copy runs only when neither BOF nor EOF is set. Otherwise
        ' there is no current row, and an unfilled record is returned.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            ' `Num_pfh` is copied out here even though `AddNew` does not copy it in, so a record
            ' read from a row carries its key.
            objPendenciaFinanceiraHCMInfo.Num_pfh = Me.Num_pfh
            objPendenciaFinanceiraHCMInfo.NumIefh_pfh = Me.NumIefh_pfh
            objPendenciaFinanceiraHCMInfo.EmpresaHCM_pfh = Me.EmpresaHCM_pfh
            objPendenciaFinanceiraHCMInfo.DhiPen_pfh = Me.DhiPen_pfh
            objPendenciaFinanceiraHCMInfo.TipTit_pfh = Me.TipTit_pfh
            objPendenciaFinanceiraHCMInfo.CodFor_pfh = Me.CodFor_pfh
            objPendenciaFinanceiraHCMInfo.TipTis_pfh = Me.TipTis_pfh
            ' For a null column the record's property is left unassigned and keeps its initial
            ' value.
            If Not IsColumnNull("CodCif_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodCif_pfh = Me.CodCif_pfh
            End If
            If Not IsColumnNull("CodTrs_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodTrs_pfh = Me.CodTrs_pfh
            End If
            If Not IsColumnNull("SerNfi_pfh") Then
                objPendenciaFinanceiraHCMInfo.SerNfi_pfh = Me.SerNfi_pfh
            End If
            If Not IsColumnNull("VncTit_pfh") Then
                objPendenciaFinanceiraHCMInfo.VncTit_pfh = Me.VncTit_pfh
            End If
            If Not IsColumnNull("ValTit_pfh") Then
                objPendenciaFinanceiraHCMInfo.ValTit_pfh = Me.ValTit_pfh
            End If
            If Not IsColumnNull("TipCol_pfh") Then
                objPendenciaFinanceiraHCMInfo.TipCol_pfh = Me.TipCol_pfh
            End If
            If Not IsColumnNull("NumCad_pfh") Then
                objPendenciaFinanceiraHCMInfo.NumCad_pfh = Me.NumCad_pfh
            End If
            If Not IsColumnNull("CodCal_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodCal_pfh = Me.CodCal_pfh
            End If
            If Not IsColumnNull("TipCal_pfh") Then
                objPendenciaFinanceiraHCMInfo.TipCal_pfh = Me.TipCal_pfh
            End If
            If Not IsColumnNull("IniPer_pfh") Then
                objPendenciaFinanceiraHCMInfo.IniPer_pfh = Me.IniPer_pfh
            End If
            If Not IsColumnNull("IniFer_pfh") Then
                objPendenciaFinanceiraHCMInfo.IniFer_pfh = Me.IniFer_pfh
            End If
            If Not IsColumnNull("DatDem_pfh") Then
                objPendenciaFinanceiraHCMInfo.DatDem_pfh = Me.DatDem_pfh
            End If
            If Not IsColumnNull("CodDep_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodDep_pfh = Me.CodDep_pfh
            End If
            If Not IsColumnNull("CodSin_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodSin_pfh = Me.CodSin_pfh
            End If
            If Not IsColumnNull("RatGps_pfh") Then
                objPendenciaFinanceiraHCMInfo.RatGps_pfh = Me.RatGps_pfh
            End If
            If Not IsColumnNull("ObsTit_pfh") Then
                objPendenciaFinanceiraHCMInfo.ObsTit_pfh = Me.ObsTit_pfh
            End If
            If Not IsColumnNull("StsOpr_pfh") Then
                objPendenciaFinanceiraHCMInfo.StsOpr_pfh = Me.StsOpr_pfh
            End If
            If Not IsColumnNull("TipAgr_pfh") Then
                objPendenciaFinanceiraHCMInfo.TipAgr_pfh = Me.TipAgr_pfh
            End If
            If Not IsColumnNull("CodRed_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodRed_pfh = Me.CodRed_pfh
            End If
            If Not IsColumnNull("CtaFin_pfh") Then
                objPendenciaFinanceiraHCMInfo.CtaFin_pfh = Me.CtaFin_pfh
            End If
            If Not IsColumnNull("CodNtg_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodNtg_pfh = Me.CodNtg_pfh
            End If
            If Not IsColumnNull("CodCcu_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodCcu_pfh = Me.CodCcu_pfh
            End If
            If Not IsColumnNull("CodRat_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodRat_pfh = Me.CodRat_pfh
            End If
            If Not IsColumnNull("OriGps_pfh") Then
                objPendenciaFinanceiraHCMInfo.OriGps_pfh = Me.OriGps_pfh
            End If
            If Not IsColumnNull("CodOem_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodOem_pfh = Me.CodOem_pfh
            End If
            If Not IsColumnNull("DatEnt_pfh") Then
                objPendenciaFinanceiraHCMInfo.DatEnt_pfh = Me.DatEnt_pfh
            End If
            If Not IsColumnNull("DatEmi_pfh") Then
                objPendenciaFinanceiraHCMInfo.DatEmi_pfh = Me.DatEmi_pfh
            End If
            If Not IsColumnNull("ModPag_pfh") Then
                objPendenciaFinanceiraHCMInfo.ModPag_pfh = Me.ModPag_pfh
            End If
            If Not IsColumnNull("FilSap_pfh") Then
                objPendenciaFinanceiraHCMInfo.FilSap_pfh = Me.FilSap_pfh
            End If
            If Not IsColumnNull("GruCon_pfh") Then
                objPendenciaFinanceiraHCMInfo.GruCon_pfh = Me.GruCon_pfh
            End If
            If Not IsColumnNull("CodRec_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodRec_pfh = Me.CodRec_pfh
            End If
            If Not IsColumnNull("TitTer_pfh") Then
                objPendenciaFinanceiraHCMInfo.TitTer_pfh = Me.TitTer_pfh
            End If
            If Not IsColumnNull("CodUsu_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodUsu_pfh = Me.CodUsu_pfh
            End If
            If Not IsColumnNull("CodBan_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodBan_pfh = Me.CodBan_pfh
            End If
            If Not IsColumnNull("CodAge_pfh") Then
                objPendenciaFinanceiraHCMInfo.CodAge_pfh = Me.CodAge_pfh
            End If
            If Not IsColumnNull("NumTit_pfh") Then
                objPendenciaFinanceiraHCMInfo.NumTit_pfh = Me.NumTit_pfh
            End If
            If Not IsColumnNull("IdProc_pfh") Then
                objPendenciaFinanceiraHCMInfo.IdProc_pfh = Me.IdProc_pfh
            End If
            If Not IsColumnNull("TipOpe_pfh") Then
                objPendenciaFinanceiraHCMInfo.TipOpe_pfh = Me.TipOpe_pfh
            End If
            ' These three columns are read without a null test, matching their unconditional write
            ' in `AddNew`.
            objPendenciaFinanceiraHCMInfo.UsrCad_pfh = Me.UsrCad_pfh
            objPendenciaFinanceiraHCMInfo.DtCad_pfh = Me.DtCad_pfh
            objPendenciaFinanceiraHCMInfo.Status_pfh = Me.Status_pfh
            If Not IsColumnNull("LogErros_pfh") Then
                objPendenciaFinanceiraHCMInfo.LogErros_pfh = Me.LogErros_pfh
            End If
            If Not IsColumnNull("Anexos_pfh") Then
                objPendenciaFinanceiraHCMInfo.Anexos_pfh = Me.Anexos_pfh
            End If
            ' As in `AddNew`, the final three columns are copied without a null test.
            objPendenciaFinanceiraHCMInfo.Empresa_pfh = Me.Empresa_pfh
            objPendenciaFinanceiraHCMInfo.FilialHCM_pfh = Me.FilialHCM_pfh
            objPendenciaFinanceiraHCMInfo.StatusTituloHCM_pfh = Me.StatusTituloHCM_pfh
        End If
        ' With `BOF` or `EOF` set, this is the freshly created record with none of its properties
        ' assigned.
        Return objPendenciaFinanceiraHCMInfo
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property calls the factory on every read rather than caching a parameter. The name
        ''' is the column name prefixed with "@", followed by the `SqlDbType` and a size argument of
        ''' 0 for this integer type.
        ''' </summary>
        Public Shared ReadOnly Property Num_pfh() As UAUADODB.Parameter
            Get
                ' The size argument is 0 here, as for the other integer columns. Only the
                ' `VarChar` parameters below pass a length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_pfh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumIefh_pfh() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumIefh_pfh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaHCM_pfh() As UAUADODB.Parameter
            Get
                ' `EmpresaHCM_pfh` is declared as `SmallInt`, a narrower integer type than the
                ' `Int` used for `Num_pfh`, `NumIefh_pfh` and `CodFor_pfh`.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaHCM_pfh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DhiPen_pfh() As UAUADODB.Parameter
            Get
                ' This is the only parameter built from a `UAUADODB.DataTypeEnum` value instead of
                ' a `SqlDbType`. It also passes a fourth argument, converted to `Short` by
                ' `CShort` so that the call matches the factory overload taking a `Short`.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DhiPen_pfh", UAUADODB.DataTypeEnum.adDouble, 14, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property TipTit_pfh() As UAUADODB.Parameter
            Get
                ' For `VarChar` parameters the size argument is the text length, 3 here.
                ' `TipTis_pfh` and `SerNfi_pfh` use the same length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipTit_pfh", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property CodFor_pfh() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodFor_pfh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipTis_pfh() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipTis_pfh", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property CodCif_pfh() As UAUADODB.Parameter
            Get
                ' `CodCif_pfh` is a `SmallInt`, like `EmpresaHCM_pfh`, with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCif_pfh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodTrs_pfh() As UAUADODB.Parameter
            Get
                ' `CodTrs_pfh` is the one `VarChar` parameter here with length 5 rather than 3.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTrs_pfh", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property SerNfi_pfh() As UAUADODB.Parameter
            Get
                ' `SerNfi_pfh` is built the same way as `TipTit_pfh`: `VarChar` with length 3.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SerNfi_pfh", SqlDbType.VarChar, 3)
            End Get
        End Property
    End Class
End Class
