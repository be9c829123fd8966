' Copies a CalculoMesInfo record onto the rows loaded in this recordset wrapper and reads it back,
' with validation before each write. AddNew looks for a loaded row with the same composite key
' (NumCapRH_CalM, DataFolha_CalM). If it finds one it overwrites that row; otherwise it appends a
' new row, and either way it copies every column, turning null columns of the info into column
' nulls. Insert and Alter validate and then hand the object to the base class. Delete validates
' the key, calls the base Delete and then removes any matching loaded row while keeping the
' caller's cursor position and filter. GetInfoData reads the current row into a new info object,
' and the nested Parameters class builds command parameters for the key and value columns.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _CalculoMes
    Inherits SqlClientEntity

#Region "Métodos Públicos"

    ''' <summary>
    ''' AddNew inserts or overwrites within the loaded rows. Validated input is written either over
    ''' the row that matches its key or into a freshly appended row. Every column is assigned on
    ''' whichever row the view is positioned on when the copying starts, so the search and append
    ''' steps must finish before the first assignment.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCalculoMesInfo As CalculoMesInfo)

        ' The Catch only rethrows with a bare Throw, which keeps the original stack trace. Any
        ' exception from validation, the key search or a column assignment reaches the caller
        ' unchanged, and assignments already made on the row are not undone here.
        Try

            'Antes de inserir o registro, realiza uma crítica em todos os dados
            'que serão inseridos
            ValidaDados(objCalculoMesInfo)

            ' With no rows loaded there is nothing to search, so the key lookup is skipped. With
            ' rows present, the lookup chooses between overwrite and append, which keeps the same
            ' key from being appended twice to the loaded set.
            If MyBase.RowCount <> 0 Then
                'Verifica se o registro existe
                MyBase.FindByPrimaryKey(objCalculoMesInfo)

                ' EOF after the key search means no loaded row carries this NumCapRH_CalM and
                ' DataFolha_CalM pair. Example: with rows keyed (10, A) and (11, A) loaded, an
                ' info keyed (11, A) leaves the view on that row and overwrites its columns, while
                ' (12, A) ends at EOF and gets a new row.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' The empty-set branch appends at once without a FindByPrimaryKey call, so the
                ' column assignments below go into the new row.
                MyBase.AddNew()
            End If

            ' Both key columns are assigned without a null check because both are declared
            ' not-null. On a found row this rewrites them with the same values the row was found
            ' by.
            NumCapRH_CalM = objCalculoMesInfo.NumCapRH_CalM ' PK -> Not Null
            DataFolha_CalM = objCalculoMesInfo.DataFolha_CalM ' PK -> Not Null

            ' Each nullable column follows one pattern: a column the info reports as null is
            ' explicitly set to null on the row, and otherwise its value is copied. The explicit
            ' null matters when overwriting a found row, because skipping the assignment would
            ' leave the old value in place.
            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.NumFunc_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.NumFunc_CalM)
            Else
                NumFunc_CalM = objCalculoMesInfo.NumFunc_CalM ' Unknown -> Allows Nulls
            End If

            ' QtdeHora_CalM has no null test, so whatever the info property returns at this point
            ' is written to the row.
            QtdeHora_CalM = objCalculoMesInfo.QtdeHora_CalM

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorProvento_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorProvento_CalM)
            Else
                ValorProvento_CalM = objCalculoMesInfo.ValorProvento_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorDesconto_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorDesconto_CalM)
            Else
                ValorDesconto_CalM = objCalculoMesInfo.ValorDesconto_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorLiquido_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorLiquido_CalM)
            Else
                ValorLiquido_CalM = objCalculoMesInfo.ValorLiquido_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorFgts_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorFgts_CalM)
            Else
                ValorFgts_CalM = objCalculoMesInfo.ValorFgts_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribFgts_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribFgts_CalM)
            Else
                ValorTribFgts_CalM = objCalculoMesInfo.ValorTribFgts_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribInss_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribInss_CalM)
            Else
                ValorTribInss_CalM = objCalculoMesInfo.ValorTribInss_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribIrrf_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribIrrf_CalM)
            Else
                ValorTribIrrf_CalM = objCalculoMesInfo.ValorTribIrrf_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribIrrfF_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribIrrfF_CalM)
            Else
                ValorTribIrrfF_CalM = objCalculoMesInfo.ValorTribIrrfF_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribInssF_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribInssF_CalM)
            Else
                ValorTribInssF_CalM = objCalculoMesInfo.ValorTribInssF_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribInssD_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribInssD_CalM)
            Else
                ValorTribInssD_CalM = objCalculoMesInfo.ValorTribInssD_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribIrrfD_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribIrrfD_CalM)
            Else
                ValorTribIrrfD_CalM = objCalculoMesInfo.ValorTribIrrfD_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorTribFgtsD_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorTribFgtsD_CalM)
            Else
                ValorTribFgtsD_CalM = objCalculoMesInfo.ValorTribFgtsD_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.CodSitF_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.CodSitF_CalM)
            Else
                CodSitF_CalM = objCalculoMesInfo.CodSitF_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.NumCotaSalFam_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.NumCotaSalFam_CalM)
            Else
                NumCotaSalFam_CalM = objCalculoMesInfo.NumCotaSalFam_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.NumFalta_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.NumFalta_CalM)
            Else
                NumFalta_CalM = objCalculoMesInfo.NumFalta_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.PorcAliqIrrf_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.PorcAliqIrrf_CalM)
            Else
                PorcAliqIrrf_CalM = objCalculoMesInfo.PorcAliqIrrf_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorDepIrrf_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorDepIrrf_CalM)
            Else
                ValorDepIrrf_CalM = objCalculoMesInfo.ValorDepIrrf_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorDespMedIrrf_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorDespMedIrrf_CalM)
            Else
                ValorDespMedIrrf_CalM = objCalculoMesInfo.ValorDespMedIrrf_CalM ' Unknown -> Allows Nulls
            End If

            ' QtdeHExtra_CalM is copied without a null test, like QtdeHora_CalM.
            ' DataPrevistaPgto_CalM, ValSalBase_CalM and Reintegrado_CalM below are handled the
            ' same way, and GetInfoData reads these five back unconditionally too.
            QtdeHExtra_CalM = objCalculoMesInfo.QtdeHExtra_CalM

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorRemuneracao_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorRemuneracao_CalM)
            Else
                ValorRemuneracao_CalM = objCalculoMesInfo.ValorRemuneracao_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.UsrCad_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.UsrCad_CalM)
            Else
                UsrCad_CalM = objCalculoMesInfo.UsrCad_CalM ' Unknown -> Allows Nulls
            End If

            ' DataCad_CalM is taken from the info as given, so any registration date must be set
            ' on the object by the caller before this call.
            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.DataCad_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.DataCad_CalM)
            Else
                DataCad_CalM = objCalculoMesInfo.DataCad_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.Empresa_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.Empresa_CalM)
            Else
                Empresa_CalM = objCalculoMesInfo.Empresa_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.Obra_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.Obra_CalM)
            Else
                Obra_CalM = objCalculoMesInfo.Obra_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorBruto_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorBruto_CalM)
            Else
                ValorBruto_CalM = objCalculoMesInfo.ValorBruto_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.CEIObra_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.CEIObra_CalM)
            Else
                CEIObra_CalM = objCalculoMesInfo.CEIObra_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.QtdeRemuneracao_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.QtdeRemuneracao_CalM)
            Else
                QtdeRemuneracao_CalM = objCalculoMesInfo.QtdeRemuneracao_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.PorcAliqInss_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.PorcAliqInss_CalM)
            Else
                PorcAliqInss_CalM = objCalculoMesInfo.PorcAliqInss_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.NumProc_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.NumProc_CalM)
            Else
                NumProc_CalM = objCalculoMesInfo.NumProc_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.LancManual_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.LancManual_CalM)
            Else
                LancManual_CalM = objCalculoMesInfo.LancManual_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.EmpresaProc_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.EmpresaProc_CalM)
            Else
                EmpresaProc_CalM = objCalculoMesInfo.EmpresaProc_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ObraProc_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ObraProc_CalM)
            Else
                ObraProc_CalM = objCalculoMesInfo.ObraProc_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.DataPgto_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.DataPgto_CalM)
            Else
                DataPgto_CalM = objCalculoMesInfo.DataPgto_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorProvRemuneracao_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorProvRemuneracao_CalM)
            Else
                ValorProvRemuneracao_CalM = objCalculoMesInfo.ValorProvRemuneracao_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorDescRemuneracao_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorDescRemuneracao_CalM)
            Else
                ValorDescRemuneracao_CalM = objCalculoMesInfo.ValorDescRemuneracao_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.ValorFgtsD_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.ValorFgtsD_CalM)
            Else
                ValorFgtsD_CalM = objCalculoMesInfo.ValorFgtsD_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.CAP_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.CAP_CalM)
            Else
                CAP_CalM = objCalculoMesInfo.CAP_CalM ' Unknown -> Allows Nulls
            End If

            ' These two, along with Reintegrado_CalM a few lines down, are the only non-key
            ' columns in this half of the method copied without a null test.
            DataPrevistaPgto_CalM = objCalculoMesInfo.DataPrevistaPgto_CalM
            ValSalBase_CalM = objCalculoMesInfo.ValSalBase_CalM

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.CodCargo_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.CodCargo_CalM)
            Else
                CodCargo_CalM = objCalculoMesInfo.CodCargo_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.CodDep_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.CodDep_CalM)
            Else
                CodDep_CalM = objCalculoMesInfo.CodDep_CalM ' Unknown -> Allows Nulls
            End If

            Reintegrado_CalM = objCalculoMesInfo.Reintegrado_CalM

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.BaseBrutaIRRF_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.BaseBrutaIRRF_CalM)
            Else
                BaseBrutaIRRF_CalM = objCalculoMesInfo.BaseBrutaIRRF_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.VlrDedIRRFPensao_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.VlrDedIRRFPensao_CalM)
            Else
                VlrDedIRRFPensao_CalM = objCalculoMesInfo.VlrDedIRRFPensao_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.IndicaCalculoIRRF_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.IndicaCalculoIRRF_CalM)
            Else
                IndicaCalculoIRRF_CalM = objCalculoMesInfo.IndicaCalculoIRRF_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.BaseBrutaIRRFDifFerias_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.BaseBrutaIRRFDifFerias_CalM)
            Else
                BaseBrutaIRRFDifFerias_CalM = objCalculoMesInfo.BaseBrutaIRRFDifFerias_CalM ' Unknown -> Allows Nulls
            End If

            If (objCalculoMesInfo.IsColumnNull(objCalculoMesInfo.ColumnNames.VlrDedIRRFPensaoDifFerias_CalM)) Then
                MyBase.SetColumnNull(objCalculoMesInfo.ColumnNames.VlrDedIRRFPensaoDifFerias_CalM)
            Else
                VlrDedIRRFPensaoDifFerias_CalM = objCalculoMesInfo.VlrDedIRRFPensaoDifFerias_CalM ' Unknown -> Allows Nulls
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Insert runs the same ValidaDados used by AddNew and Alter and then hands the whole object to
    ''' the base Insert. The base Insert is reached only if ValidaDados returns without an
    ''' exception. Unlike AddNew, it does not search or touch the loaded rows here.
    ''' </summary>
    Public Sub Insert(ByVal objCalculoMesInfo As CalculoMesInfo)

        Try

            'Antes de inserir o registro, realiza uma crítica em todos os dados
            'que serão inseridos
            ValidaDados(objCalculoMesInfo)

            'Insere o registro
            MyBase.Insert(objCalculoMesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Alter uses the same validate-then-delegate order as Insert. ValidaDados receives the whole
    ''' object, not just the changed columns, before the base Alter is called.
    ''' </summary>
    Public Sub Alter(ByVal objCalculoMesInfo As CalculoMesInfo)

        Try

            'Antes de alterar o registro, realiza uma crítica em todos os dados
            'que serão alterados
            ValidaDados(objCalculoMesInfo)

            'Altera o registro 
            MyBase.Alter(objCalculoMesInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' This overload takes the two key values, builds an info holding only those, and delegates to
    ''' the object overload. As a result, ValidaDELETE runs once here and again inside that overload
    ''' with the same two values.
    ''' </summary>
    Public Sub Delete(ByVal DataFolha_CalM As DateTime, ByVal NumCapRH_CalM As Integer)
        Try

            ValidaDELETE(DataFolha_CalM, NumCapRH_CalM)

            ' Only DataFolha_CalM and NumCapRH_CalM are set. Every other property of this info
            ' stays unassigned when it reaches the base Delete.
            Dim objCalculoMesInfo As New CalculoMesInfo
            objCalculoMesInfo.DataFolha_CalM = DataFolha_CalM
            objCalculoMesInfo.NumCapRH_CalM = NumCapRH_CalM
            Delete(objCalculoMesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record in two steps. First it calls the base Delete with the given info. Then,
    ''' only if rows are loaded, it removes the matching row from the in-memory view.
    ''' </summary>
    Public Sub Delete(ByVal objCalculoMesInfo As CalculoMesInfo)

        Dim objCalculoMes As New CalculoMes

        Try

            ' Validation comes before both deletion steps, so if ValidaDELETE throws, neither the
            ' base Delete nor the view is touched.
            ValidaDELETE(objCalculoMesInfo.DataFolha_CalM, objCalculoMesInfo.NumCapRH_CalM)

            'Exclui o registro
            MyBase.Delete(objCalculoMesInfo)

            ' With no rows loaded there is no in-memory copy to remove, so only the base Delete
            ' takes effect.
            If MyBase.RowCount <> 0 Then

                ' Position and filter are saved before the key search because FindByPrimaryKey
                ' moves the view. RestaurarPosicaoFiltro below puts the caller's cursor and filter
                ' back, so code iterating the view is not left on the searched row.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate key-only info drives the search, so only the two key values decide
                ' which row is found, whatever else the caller's object carries.
                Dim objCalculoMesInfoExcluir As New CalculoMesInfo

                objCalculoMesInfoExcluir.DataFolha_CalM = objCalculoMesInfo.DataFolha_CalM
                objCalculoMesInfoExcluir.NumCapRH_CalM = objCalculoMesInfo.NumCapRH_CalM
                MyBase.FindByPrimaryKey(objCalculoMesInfoExcluir)

                ' Not EOF means the loaded rows contain this key. If it is absent, nothing changes
                ' in memory and the method still returns normally.
                If Not Me.DefaultView.EOF Then
                    'Se encontrou, elimina o registro do banco
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Both calls pass adAffectCurrent, which in ADO targets only the current
                    ' record, so their effect is confined to the row the key search just
                    ' positioned on.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' The restore runs only inside this branch, pairing with the save above. If the
                ' view delete or AcceptChanges throws, control jumps to the Catch and this line is
                ' not reached.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads whatever row the view is currently on, so callers position it first, for example with
    ''' FindByPrimaryKey. Keys and the five unguarded columns are read unconditionally, as in
    ''' AddNew, and every other column is read only when it is not null.
    ''' </summary>
    Public Function GetInfoData() As CalculoMesInfo

        ' A new info is created on each call, so objects returned earlier are not changed by later
        ' calls or by later edits to the row.
        Dim objInfo As New CalculoMesInfo

        ' This test is false when the view is at BOF or EOF, which means there is no current
        ' row. In that case objInfo comes back with none of its properties assigned.
        If ((Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF)) Then

            ' Keys are copied without a null test, matching their not-null declaration.
            objInfo.NumCapRH_CalM = NumCapRH_CalM
            objInfo.DataFolha_CalM = DataFolha_CalM

            ' A null column leaves the matching objInfo property unassigned, because only a
            ' non-null column is written to objInfo. Every nullable column below follows this pattern.
            If Not MyBase.IsColumnNull("NumFunc_CalM") Then
                objInfo.NumFunc_CalM = NumFunc_CalM
            End If

            objInfo.QtdeHora_CalM = QtdeHora_CalM

            ' Column names here are string literals, whereas AddNew passes ColumnNames members.
            ' Renaming a column means updating both places, or the IsColumnNull lookups here no
            ' longer match.
            If Not MyBase.IsColumnNull("ValorProvento_CalM") Then
                objInfo.ValorProvento_CalM = ValorProvento_CalM
            End If

            If Not MyBase.IsColumnNull("ValorDesconto_CalM") Then
                objInfo.ValorDesconto_CalM = ValorDesconto_CalM
            End If

            If Not MyBase.IsColumnNull("ValorLiquido_CalM") Then
                objInfo.ValorLiquido_CalM = ValorLiquido_CalM
            End If

            If Not MyBase.IsColumnNull("ValorFgts_CalM") Then
                objInfo.ValorFgts_CalM = ValorFgts_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribFgts_CalM") Then
                objInfo.ValorTribFgts_CalM = ValorTribFgts_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribInss_CalM") Then
                objInfo.ValorTribInss_CalM = ValorTribInss_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribIrrf_CalM") Then
                objInfo.ValorTribIrrf_CalM = ValorTribIrrf_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribIrrfF_CalM") Then
                objInfo.ValorTribIrrfF_CalM = ValorTribIrrfF_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribInssF_CalM") Then
                objInfo.ValorTribInssF_CalM = ValorTribInssF_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribInssD_CalM") Then
                objInfo.ValorTribInssD_CalM = ValorTribInssD_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribIrrfD_CalM") Then
                objInfo.ValorTribIrrfD_CalM = ValorTribIrrfD_CalM
            End If

            If Not MyBase.IsColumnNull("ValorTribFgtsD_CalM") Then
                objInfo.ValorTribFgtsD_CalM = ValorTribFgtsD_CalM
            End If

            If Not MyBase.IsColumnNull("CodSitF_CalM") Then
                objInfo.CodSitF_CalM = CodSitF_CalM
            End If

            If Not MyBase.IsColumnNull("NumCotaSalFam_CalM") Then
                objInfo.NumCotaSalFam_CalM = NumCotaSalFam_CalM
            End If

            If Not MyBase.IsColumnNull("NumFalta_CalM") Then
                objInfo.NumFalta_CalM = NumFalta_CalM
            End If

            If Not MyBase.IsColumnNull("PorcAliqIrrf_CalM") Then
                objInfo.PorcAliqIrrf_CalM = PorcAliqIrrf_CalM
            End If

            If Not MyBase.IsColumnNull("ValorDepIrrf_CalM") Then
                objInfo.ValorDepIrrf_CalM = ValorDepIrrf_CalM
            End If

            If Not MyBase.IsColumnNull("ValorDespMedIrrf_CalM") Then
                objInfo.ValorDespMedIrrf_CalM = ValorDespMedIrrf_CalM
            End If

            ' QtdeHExtra_CalM is read without IsColumnNull, just as AddNew writes it without a
            ' null test.
            objInfo.QtdeHExtra_CalM = QtdeHExtra_CalM

            If Not MyBase.IsColumnNull("ValorRemuneracao_CalM") Then
                objInfo.ValorRemuneracao_CalM = ValorRemuneracao_CalM
            End If

            If Not MyBase.IsColumnNull("UsrCad_CalM") Then
                objInfo.UsrCad_CalM = UsrCad_CalM
            End If

            If Not MyBase.IsColumnNull("DataCad_CalM") Then
                objInfo.DataCad_CalM = DataCad_CalM
            End If

            If Not MyBase.IsColumnNull("Empresa_CalM") Then
                objInfo.Empresa_CalM = Empresa_CalM
            End If

            If Not MyBase.IsColumnNull("Obra_CalM") Then
                objInfo.Obra_CalM = Obra_CalM
            End If

            If Not MyBase.IsColumnNull("ValorBruto_CalM") Then
                objInfo.ValorBruto_CalM = ValorBruto_CalM
            End If

            If Not MyBase.IsColumnNull("CEIObra_CalM") Then
                objInfo.CEIObra_CalM = CEIObra_CalM
            End If

            If Not MyBase.IsColumnNull("QtdeRemuneracao_CalM") Then
                objInfo.QtdeRemuneracao_CalM = QtdeRemuneracao_CalM
            End If

            If Not MyBase.IsColumnNull("PorcAliqInss_CalM") Then
                objInfo.PorcAliqInss_CalM = PorcAliqInss_CalM
            End If

            If Not MyBase.IsColumnNull("NumProc_CalM") Then
                objInfo.NumProc_CalM = NumProc_CalM
            End If

            If Not MyBase.IsColumnNull("LancManual_CalM") Then
                objInfo.LancManual_CalM = LancManual_CalM
            End If

            If Not MyBase.IsColumnNull("EmpresaProc_CalM") Then
                objInfo.EmpresaProc_CalM = EmpresaProc_CalM
            End If

            If Not MyBase.IsColumnNull("ObraProc_CalM") Then
                objInfo.ObraProc_CalM = ObraProc_CalM
            End If

            If Not MyBase.IsColumnNull("DataPgto_CalM") Then
                objInfo.DataPgto_CalM = DataPgto_CalM
            End If

            If Not MyBase.IsColumnNull("ValorProvRemuneracao_CalM") Then
                objInfo.ValorProvRemuneracao_CalM = ValorProvRemuneracao_CalM
            End If

            If Not MyBase.IsColumnNull("ValorDescRemuneracao_CalM") Then
                objInfo.ValorDescRemuneracao_CalM = ValorDescRemuneracao_CalM
            End If

            If Not MyBase.IsColumnNull("ValorFgtsD_CalM") Then
                objInfo.ValorFgtsD_CalM = ValorFgtsD_CalM
            End If

            If Not MyBase.IsColumnNull("CAP_CalM") Then
                objInfo.CAP_CalM = CAP_CalM
            End If

            ' DataPrevistaPgto_CalM and ValSalBase_CalM, and Reintegrado_CalM below, are read
            ' unconditionally like QtdeHora_CalM.
            objInfo.DataPrevistaPgto_CalM = DataPrevistaPgto_CalM
            objInfo.ValSalBase_CalM = ValSalBase_CalM

            If Not MyBase.IsColumnNull("CodCargo_CalM") Then
                objInfo.CodCargo_CalM = CodCargo_CalM
            End If

            If Not MyBase.IsColumnNull("CodDep_CalM") Then
                objInfo.CodDep_CalM = CodDep_CalM
            End If

            objInfo.Reintegrado_CalM = Reintegrado_CalM

            If Not MyBase.IsColumnNull("BaseBrutaIRRF_CalM") Then
                objInfo.BaseBrutaIRRF_CalM = BaseBrutaIRRF_CalM
            End If

            If Not MyBase.IsColumnNull("VlrDedIRRFPensao_CalM") Then
                objInfo.VlrDedIRRFPensao_CalM = VlrDedIRRFPensao_CalM
            End If

            If Not MyBase.IsColumnNull("IndicaCalculoIRRF_CalM") Then
                objInfo.IndicaCalculoIRRF_CalM = IndicaCalculoIRRF_CalM
            End If

            If Not MyBase.IsColumnNull("BaseBrutaIRRFDifFerias_CalM") Then
                objInfo.BaseBrutaIRRFDifFerias_CalM = BaseBrutaIRRFDifFerias_CalM
            End If

            If Not MyBase.IsColumnNull("VlrDedIRRFPensaoDifFerias_CalM") Then
                objInfo.VlrDedIRRFPensaoDifFerias_CalM = VlrDedIRRFPensaoDifFerias_CalM
            End If

        End If

        ' This return is reached on every path. When there is no current row, the object
        ' is returned as constructed.
        Return objInfo

    End Function

#End Region

#Region "Classe Interna Parameters"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each Shared property calls UAUADODBUtil.CriaADODBAParameter on every Get rather than
        ''' caching a result. Each parameter name is the column name with an "@" prefix.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_CalM() As Parameter
            Get
                ' The integer key is described with SqlDbType.Int and a trailing 0, the same
                ' three-argument form used for the DateTime key and NumFunc_CalM.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_CalM", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha_CalM() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_CalM", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumFunc_CalM() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFunc_CalM", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeHora_CalM() As Parameter
            Get
                ' Value columns use a four-argument call that passes the ADO DataTypeEnum.adDouble
                ' with 18 and the Short literal 6S, instead of a SqlDbType and 0. QtdeHora_CalM,
                ' ValorProvento_CalM and ValorDesconto_CalM all pass these same arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeHora_CalM", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValorProvento_CalM() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorProvento_CalM", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDesconto_CalM() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDesconto_CalM", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

    End Class

#End Region

End Class
