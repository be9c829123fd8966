' Keeps a record set of rows keyed by DataFolha_Cal and NumCapRH_Cal in step with CalculoInfo
' objects. AddNew copies an info object onto the matching loaded row, or onto a new row, and
' GetInfoData copies the current row back into a fresh info object. Insert and Alter run
' ValidaDados and then hand the object to the base class, so a validation exception stops the
' write. Delete runs ValidaDELETE, deletes through the base class and then drops the same row from
' the loaded record set, saving and restoring the cursor position and filter around the lookup.
' The nested Parameters class builds one named ADO parameter per column for commands against this
' table.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Calculo
    Inherits SqlClientEntity


    ''' <summary>
    ''' Validates first, then chooses the target row: when rows are loaded, FindByPrimaryKey looks
    ''' for the object's key and a new row is added only if that lookup ends at EOF. When the record
    ''' set is empty, a new row is added directly. The column assignments below then write to
    ''' whichever row is current. For example, with 3 rows loaded and the key already present, the
    ''' existing row is overwritten in place and RowCount stays 3. With the key absent, a fourth row
    ''' is added and filled.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCalculoInfo As CalculoInfo)
        Try
            ValidaDados(objCalculoInfo)
            ' An empty record set has nothing to search, so the lookup is skipped and the new row
            ' is created straight away.
            If RowCount <> 0 Then
                FindByPrimaryKey(objCalculoInfo)
                ' After FindByPrimaryKey, EOF means no loaded row has this key. Otherwise the
                ' cursor rests on the match, and the assignments below update that row instead of
                ' creating a duplicate.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The two key columns are copied with no null check, so the row always takes the
            ' object's key values, whether it is new or found.
            NumCapRH_Cal = objCalculoInfo.NumCapRH_Cal
            DataFolha_Cal = objCalculoInfo.DataFolha_Cal
            ' Nullable columns follow this pattern throughout: a null in the source object is
            ' written as a database null through SetColumnNull instead of reading the property.
            ' This keeps a missing value from reaching the row as a default such as 0.
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.NumFunc_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.NumFunc_Cal)
            Else
                NumFunc_Cal = objCalculoInfo.NumFunc_Cal
            End If
            ' Unlike its neighbours, QtdeHora_Cal is copied without an IsColumnNull check, so
            ' whatever the object's property returns is written as is.
            QtdeHora_Cal = objCalculoInfo.QtdeHora_Cal
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValProvento_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValProvento_Cal)
            Else
                ValProvento_Cal = objCalculoInfo.ValProvento_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValDesconto_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValDesconto_Cal)
            Else
                ValDesconto_Cal = objCalculoInfo.ValDesconto_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValLiquido_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValLiquido_Cal)
            Else
                ValLiquido_Cal = objCalculoInfo.ValLiquido_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValFgts_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValFgts_Cal)
            Else
                ValFgts_Cal = objCalculoInfo.ValFgts_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribFgts_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribFgts_Cal)
            Else
                ValTribFgts_Cal = objCalculoInfo.ValTribFgts_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribInss_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribInss_Cal)
            Else
                ValTribInss_Cal = objCalculoInfo.ValTribInss_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribIrrf_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribIrrf_Cal)
            Else
                ValTribIrrf_Cal = objCalculoInfo.ValTribIrrf_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribIrrfF_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribIrrfF_Cal)
            Else
                ValTribIrrfF_Cal = objCalculoInfo.ValTribIrrfF_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribInssF_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribInssF_Cal)
            Else
                ValTribInssF_Cal = objCalculoInfo.ValTribInssF_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribInssD_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribInssD_Cal)
            Else
                ValTribInssD_Cal = objCalculoInfo.ValTribInssD_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribIrrfD_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribIrrfD_Cal)
            Else
                ValTribIrrfD_Cal = objCalculoInfo.ValTribIrrfD_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValTribFgtsD_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValTribFgtsD_Cal)
            Else
                ValTribFgtsD_Cal = objCalculoInfo.ValTribFgtsD_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.CodSitF_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.CodSitF_Cal)
            Else
                CodSitF_Cal = objCalculoInfo.CodSitF_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.NumCotaSalFam_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.NumCotaSalFam_Cal)
            Else
                NumCotaSalFam_Cal = objCalculoInfo.NumCotaSalFam_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.NumFalta_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.NumFalta_Cal)
            Else
                NumFalta_Cal = objCalculoInfo.NumFalta_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.PorcAliqIrrf_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.PorcAliqIrrf_Cal)
            Else
                PorcAliqIrrf_Cal = objCalculoInfo.PorcAliqIrrf_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValDepIrrf_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValDepIrrf_Cal)
            Else
                ValDepIrrf_Cal = objCalculoInfo.ValDepIrrf_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValDespMedIrrf_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValDespMedIrrf_Cal)
            Else
                ValDespMedIrrf_Cal = objCalculoInfo.ValDespMedIrrf_Cal
            End If
            ' QtdeHExtra_Cal, like QtdeHora_Cal, is assigned without a null check.
            QtdeHExtra_Cal = objCalculoInfo.QtdeHExtra_Cal
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValRemuneracao_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValRemuneracao_Cal)
            Else
                ValRemuneracao_Cal = objCalculoInfo.ValRemuneracao_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.UsrCad_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.UsrCad_Cal)
            Else
                UsrCad_Cal = objCalculoInfo.UsrCad_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.DataCad_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.DataCad_Cal)
            Else
                DataCad_Cal = objCalculoInfo.DataCad_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.Empresa_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.Empresa_Cal)
            Else
                Empresa_Cal = objCalculoInfo.Empresa_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.Obra_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.Obra_Cal)
            Else
                Obra_Cal = objCalculoInfo.Obra_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValBruto_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValBruto_Cal)
            Else
                ValBruto_Cal = objCalculoInfo.ValBruto_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.CEIObra_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.CEIObra_Cal)
            Else
                CEIObra_Cal = objCalculoInfo.CEIObra_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.QtdeRemuneracao_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.QtdeRemuneracao_Cal)
            Else
                QtdeRemuneracao_Cal = objCalculoInfo.QtdeRemuneracao_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.PorcAliqInss_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.PorcAliqInss_Cal)
            Else
                PorcAliqInss_Cal = objCalculoInfo.PorcAliqInss_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.NumProc_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.NumProc_Cal)
            Else
                NumProc_Cal = objCalculoInfo.NumProc_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.LancManual_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.LancManual_Cal)
            Else
                LancManual_Cal = objCalculoInfo.LancManual_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.EmpresaProc_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.EmpresaProc_Cal)
            Else
                EmpresaProc_Cal = objCalculoInfo.EmpresaProc_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ObraProc_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ObraProc_Cal)
            Else
                ObraProc_Cal = objCalculoInfo.ObraProc_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.DataPgto_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.DataPgto_Cal)
            Else
                DataPgto_Cal = objCalculoInfo.DataPgto_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValProvRemuneracao_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValProvRemuneracao_Cal)
            Else
                ValProvRemuneracao_Cal = objCalculoInfo.ValProvRemuneracao_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValDescRemuneracao_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValDescRemuneracao_Cal)
            Else
                ValDescRemuneracao_Cal = objCalculoInfo.ValDescRemuneracao_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.ValFgtsD_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.ValFgtsD_Cal)
            Else
                ValFgtsD_Cal = objCalculoInfo.ValFgtsD_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.CAP_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.CAP_Cal)
            Else
                CAP_Cal = objCalculoInfo.CAP_Cal
            End If
            ' DataPrevistaPgto_Cal and ValSalBase_Cal are copied unconditionally. These columns
            ' never go through SetColumnNull in this method.
            DataPrevistaPgto_Cal = objCalculoInfo.DataPrevistaPgto_Cal
            ValSalBase_Cal = objCalculoInfo.ValSalBase_Cal
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.CodCargo_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.CodCargo_Cal)
            Else
                CodCargo_Cal = objCalculoInfo.CodCargo_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.CodDep_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.CodDep_Cal)
            Else
                CodDep_Cal = objCalculoInfo.CodDep_Cal
            End If
            ' Reintegrado_Cal is also copied without a null check. The remaining columns go back
            ' to the null-aware pattern.
            Reintegrado_Cal = objCalculoInfo.Reintegrado_Cal
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.BaseBrutaIRRF_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.BaseBrutaIRRF_Cal)
            Else
                BaseBrutaIRRF_Cal = objCalculoInfo.BaseBrutaIRRF_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.VlrDedIRRFPensao_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.VlrDedIRRFPensao_Cal)
            Else
                VlrDedIRRFPensao_Cal = objCalculoInfo.VlrDedIRRFPensao_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.IndicaCalculoIRRF_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.IndicaCalculoIRRF_Cal)
            Else
                IndicaCalculoIRRF_Cal = objCalculoInfo.IndicaCalculoIRRF_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.BaseBrutaIRRFDifFerias_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.BaseBrutaIRRFDifFerias_Cal)
            Else
                BaseBrutaIRRFDifFerias_Cal = objCalculoInfo.BaseBrutaIRRFDifFerias_Cal
            End If
            If objCalculoInfo.IsColumnNull(objCalculoInfo.ColumnNames.VlrDedIRRFPensaoDifFerias_Cal) Then
                SetColumnNull(objCalculoInfo.ColumnNames.VlrDedIRRFPensaoDifFerias_Cal)
            Else
                VlrDedIRRFPensaoDifFerias_Cal = objCalculoInfo.VlrDedIRRFPensaoDifFerias_Cal
            End If
        Catch e As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. A failure in
            ' ValidaDados or in any assignment therefore reaches the caller unchanged, and the row
            ' may be left partly filled.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base class Insert receives the object, so an exception from
    ''' ValidaDados means Insert is never called.
    ''' </summary>
    Public Sub Insert(ByVal objCalculoInfo As CalculoInfo)
        Try
            ValidaDados(objCalculoInfo)
            MyBase.Insert(objCalculoInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: ValidaDados first, then the base class Alter. Any exception from
    ''' either is rethrown unchanged.
    ''' </summary>
    Public Sub Alter(ByVal objCalculoInfo As CalculoInfo)
        Try
            ValidaDados(objCalculoInfo)
            MyBase.Alter(objCalculoInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the two key fields and delegates to the object overload.
    ''' ValidaDELETE therefore runs twice with the same key, once here and once in the overload.
    ''' </summary>
    Public Sub Delete(ByVal DataFolha_Cal As Date, ByVal NumCapRH_Cal As Integer)
        Try
            ValidaDELETE(DataFolha_Cal, NumCapRH_Cal)
            Dim objCalculoInfo As New CalculoInfo
            objCalculoInfo.DataFolha_Cal = DataFolha_Cal
            objCalculoInfo.NumCapRH_Cal = NumCapRH_Cal
            Delete(objCalculoInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then keeps the in-memory record set consistent by
    ''' removing the same row locally. The local step only runs when rows are loaded and the key is
    ''' found among them.
    ''' </summary>
    Public Sub Delete(ByVal objCalculoInfo As CalculoInfo)
        Dim o As New Calculo
        Try
            ' ValidaDELETE runs before anything is deleted. If it throws, neither the base delete
            ' nor the local removal happens.
            ValidaDELETE(objCalculoInfo.DataFolha_Cal, objCalculoInfo.NumCapRH_Cal)

            MyBase.Delete(objCalculoInfo)

            ' With no rows loaded, there is no local copy to remove, so the method returns right
            ' after the base delete.
            If RowCount = 0 Then Exit Sub
            ' FindByPrimaryKey below moves the cursor, so the current position and filter are
            ' saved here and put back by RestaurarPosicaoFiltro at the end.
            ArmazenarPosicaoEFiltro()

            ' A fresh object carrying only the key is used for the lookup, so the caller's object
            ' plays no part in the search beyond supplying DataFolha_Cal and NumCapRH_Cal.
            Dim objNewCalculoInfo As New CalculoInfo
            objNewCalculoInfo.DataFolha_Cal = objCalculoInfo.DataFolha_Cal
            objNewCalculoInfo.NumCapRH_Cal = objCalculoInfo.NumCapRH_Cal

            FindByPrimaryKey(objNewCalculoInfo)
            ' EOF means the deleted key was not among the loaded rows. In that case nothing local
            ' is touched and only the position and filter are restored.
            If Not DefaultView.EOF Then
                ' Both the delete and AcceptChanges are limited to the row under the cursor by
                ' adAffectCurrent, so other loaded rows and their pending state are not affected.
                DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Runs whether or not the row was found, returning the caller's cursor and filter to
            ' how they were before the lookup.
            RestaurarPosicaoFiltro()
        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a CalculoInfo from the current row of the record set. Nothing is copied when the
    ''' record set is at BOF or EOF, which is the case when it has no current row. The caller
    ''' then gets a new CalculoInfo with no field assigned, not even the key.
    ''' </summary>
    Public Function GetInfoData() As CalculoInfo
        Dim objCalculoInfo As New CalculoInfo

        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            ' The key columns are copied first and without a null check, so any object built from
            ' a current row always carries its key.
            objCalculoInfo.NumCapRH_Cal = NumCapRH_Cal
            objCalculoInfo.DataFolha_Cal = DataFolha_Cal
            ' Columns here are checked by literal name string, while AddNew uses the ColumnNames
            ' members. A null column leaves the matching property unassigned in the returned
            ' object, rather than marking it null.
            If Not IsColumnNull("NumFunc_Cal") Then
                objCalculoInfo.NumFunc_Cal = NumFunc_Cal
            End If
            ' QtdeHora_Cal, and later QtdeHExtra_Cal, DataPrevistaPgto_Cal, ValSalBase_Cal and
            ' Reintegrado_Cal, are read without a null check. These are the same columns AddNew
            ' copies unconditionally.
            objCalculoInfo.QtdeHora_Cal = QtdeHora_Cal
            If Not IsColumnNull("ValProvento_Cal") Then
                objCalculoInfo.ValProvento_Cal = ValProvento_Cal
            End If
            If Not IsColumnNull("ValDesconto_Cal") Then
                objCalculoInfo.ValDesconto_Cal = ValDesconto_Cal
            End If
            If Not IsColumnNull("ValLiquido_Cal") Then
                objCalculoInfo.ValLiquido_Cal = ValLiquido_Cal
            End If
            If Not IsColumnNull("ValFgts_Cal") Then
                objCalculoInfo.ValFgts_Cal = ValFgts_Cal
            End If
            If Not IsColumnNull("ValTribFgts_Cal") Then
                objCalculoInfo.ValTribFgts_Cal = ValTribFgts_Cal
            End If
            If Not IsColumnNull("ValTribInss_Cal") Then
                objCalculoInfo.ValTribInss_Cal = ValTribInss_Cal
            End If
            If Not IsColumnNull("ValTribIrrf_Cal") Then
                objCalculoInfo.ValTribIrrf_Cal = ValTribIrrf_Cal
            End If
            If Not IsColumnNull("ValTribIrrfF_Cal") Then
                objCalculoInfo.ValTribIrrfF_Cal = ValTribIrrfF_Cal
            End If
            If Not IsColumnNull("ValTribInssF_Cal") Then
                objCalculoInfo.ValTribInssF_Cal = ValTribInssF_Cal
            End If
            If Not IsColumnNull("ValTribInssD_Cal") Then
                objCalculoInfo.ValTribInssD_Cal = ValTribInssD_Cal
            End If
            If Not IsColumnNull("ValTribIrrfD_Cal") Then
                objCalculoInfo.ValTribIrrfD_Cal = ValTribIrrfD_Cal
            End If
            If Not IsColumnNull("ValTribFgtsD_Cal") Then
                objCalculoInfo.ValTribFgtsD_Cal = ValTribFgtsD_Cal
            End If
            If Not IsColumnNull("CodSitF_Cal") Then
                objCalculoInfo.CodSitF_Cal = CodSitF_Cal
            End If
            If Not IsColumnNull("NumCotaSalFam_Cal") Then
                objCalculoInfo.NumCotaSalFam_Cal = NumCotaSalFam_Cal
            End If
            If Not IsColumnNull("NumFalta_Cal") Then
                objCalculoInfo.NumFalta_Cal = NumFalta_Cal
            End If
            If Not IsColumnNull("PorcAliqIrrf_Cal") Then
                objCalculoInfo.PorcAliqIrrf_Cal = PorcAliqIrrf_Cal
            End If
            If Not IsColumnNull("ValDepIrrf_Cal") Then
                objCalculoInfo.ValDepIrrf_Cal = ValDepIrrf_Cal
            End If
            If Not IsColumnNull("ValDespMedIrrf_Cal") Then
                objCalculoInfo.ValDespMedIrrf_Cal = ValDespMedIrrf_Cal
            End If
            objCalculoInfo.QtdeHExtra_Cal = QtdeHExtra_Cal
            If Not IsColumnNull("ValRemuneracao_Cal") Then
                objCalculoInfo.ValRemuneracao_Cal = ValRemuneracao_Cal
            End If
            If Not IsColumnNull("UsrCad_Cal") Then
                objCalculoInfo.UsrCad_Cal = UsrCad_Cal
            End If
            If Not IsColumnNull("DataCad_Cal") Then
                objCalculoInfo.DataCad_Cal = DataCad_Cal
            End If
            If Not IsColumnNull("Empresa_Cal") Then
                objCalculoInfo.Empresa_Cal = Empresa_Cal
            End If
            If Not IsColumnNull("Obra_Cal") Then
                objCalculoInfo.Obra_Cal = Obra_Cal
            End If
            If Not IsColumnNull("ValBruto_Cal") Then
                objCalculoInfo.ValBruto_Cal = ValBruto_Cal
            End If
            If Not IsColumnNull("CEIObra_Cal") Then
                objCalculoInfo.CEIObra_Cal = CEIObra_Cal
            End If
            If Not IsColumnNull("QtdeRemuneracao_Cal") Then
                objCalculoInfo.QtdeRemuneracao_Cal = QtdeRemuneracao_Cal
            End If
            If Not IsColumnNull("PorcAliqInss_Cal") Then
                objCalculoInfo.PorcAliqInss_Cal = PorcAliqInss_Cal
            End If
            If Not IsColumnNull("NumProc_Cal") Then
                objCalculoInfo.NumProc_Cal = NumProc_Cal
            End If
            If Not IsColumnNull("LancManual_Cal") Then
                objCalculoInfo.LancManual_Cal = LancManual_Cal
            End If
            If Not IsColumnNull("EmpresaProc_Cal") Then
                objCalculoInfo.EmpresaProc_Cal = EmpresaProc_Cal
            End If
            If Not IsColumnNull("ObraProc_Cal") Then
                objCalculoInfo.ObraProc_Cal = ObraProc_Cal
            End If
            If Not IsColumnNull("DataPgto_Cal") Then
                objCalculoInfo.DataPgto_Cal = DataPgto_Cal
            End If
            If Not IsColumnNull("ValProvRemuneracao_Cal") Then
                objCalculoInfo.ValProvRemuneracao_Cal = ValProvRemuneracao_Cal
            End If
            If Not IsColumnNull("ValDescRemuneracao_Cal") Then
                objCalculoInfo.ValDescRemuneracao_Cal = ValDescRemuneracao_Cal
            End If
            If Not IsColumnNull("ValFgtsD_Cal") Then
                objCalculoInfo.ValFgtsD_Cal = ValFgtsD_Cal
            End If
            If Not IsColumnNull("CAP_Cal") Then
                objCalculoInfo.CAP_Cal = CAP_Cal
            End If
            objCalculoInfo.DataPrevistaPgto_Cal = DataPrevistaPgto_Cal
            objCalculoInfo.ValSalBase_Cal = ValSalBase_Cal
            If Not IsColumnNull("CodCargo_Cal") Then
                objCalculoInfo.CodCargo_Cal = CodCargo_Cal
            End If
            If Not IsColumnNull("CodDep_Cal") Then
                objCalculoInfo.CodDep_Cal = CodDep_Cal
            End If
            objCalculoInfo.Reintegrado_Cal = Reintegrado_Cal
            If Not IsColumnNull("BaseBrutaIRRF_Cal") Then
                objCalculoInfo.BaseBrutaIRRF_Cal = BaseBrutaIRRF_Cal
            End If
            If Not IsColumnNull("VlrDedIRRFPensao_Cal") Then
                objCalculoInfo.VlrDedIRRFPensao_Cal = VlrDedIRRFPensao_Cal
            End If
            If Not IsColumnNull("IndicaCalculoIRRF_Cal") Then
                objCalculoInfo.IndicaCalculoIRRF_Cal = IndicaCalculoIRRF_Cal
            End If
            If Not IsColumnNull("BaseBrutaIRRFDifFerias_Cal") Then
                objCalculoInfo.BaseBrutaIRRFDifFerias_Cal = BaseBrutaIRRFDifFerias_Cal
            End If
            If Not IsColumnNull("VlrDedIRRFPensaoDifFerias_Cal") Then
                objCalculoInfo.VlrDedIRRFPensaoDifFerias_Cal = VlrDedIRRFPensaoDifFerias_Cal
            End If
        End If
        ' The object is returned in either case. Callers cannot tell an empty cursor from a row by
        ' the return value alone, other than by the unassigned key.
        Return objCalculoInfo
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters
        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read, so this class caches nothing. The
        ''' name is the column name with an @ prefix, and the SQL type matches the column: Int with
        ''' size 0 here.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_Cal() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Cal", SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' DateTime key parameter, paired with NumCapRH_Cal to identify one row.
        ''' </summary>
        Public Shared ReadOnly Property DataFolha_Cal() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_Cal", SqlDbType.DateTime, 0)
            End Get
        End Property
        ''' <summary>
        ''' Int parameter with size 0, the same shape as the NumCapRH_Cal key parameter.
        ''' </summary>
        Public Shared ReadOnly Property NumFunc_Cal() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFunc_Cal", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeHora_Cal() As UAUADODB.Parameter
            Get
                ' Decimal columns pass two extra numbers, 18 and 6, to CriaADODBAParameter. The
                ' same pair is used for every decimal parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeHora_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValProvento_Cal() As UAUADODB.Parameter
            Get
                ' Same Decimal shape with 18 and 6 as QtdeHora_Cal. Only the parameter name
                ' differs.
                Return UAUADODBUtil.CriaADODBAParameter("@ValProvento_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValDesconto_Cal() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValLiquido_Cal() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValLiquido_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValFgts_Cal() As UAUADODB.Parameter
            Get
                ' Decimal parameter built like the others; only the @ValFgts_Cal name changes.
                Return UAUADODBUtil.CriaADODBAParameter("@ValFgts_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribFgts_Cal() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribFgts_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribInss_Cal() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribInss_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValTribIrrf_Cal() As UAUADODB.Parameter
            Get
                ' Last property defined here. Columns without a property in this class have no
                ' parameter built by it.
                Return UAUADODBUtil.CriaADODBAParameter("@ValTribIrrf_Cal", SqlDbType.Decimal, 18, 6)
            End Get
        End Property
    End Class
End Class
