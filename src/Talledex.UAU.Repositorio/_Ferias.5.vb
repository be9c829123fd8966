' Keeps the current row of a recordset-backed entity in step with FeriasInfo objects, and builds
' the ADODB parameters for the matching columns. AddNew and GetInfoData copy every column between
' a FeriasInfo and the entity's current row, in opposite directions. Insert, Alter and both Delete
' overloads run ValidaDados or ValidaDELETE before handing off to the base SqlClientEntity. The
' Delete overload that takes a FeriasInfo also removes the matching row from the locally loaded
' rows, then restores the caller's cursor position and filter. The nested Parameters class returns
' one parameter descriptor per column, each with a fixed name, type and size.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Ferias
    Inherits Talledex.UAU.DAL.SqlClientEntity
	
    ''' <summary>
    ''' Validates first, then works as an upsert on the loaded rows. If rows are loaded and one
    ''' matches the primary key, that row is overwritten in place. If no row matches, or no rows are
    ''' loaded at all, a new row is appended and filled. So calling AddNew twice with the same key
    ''' leaves one row holding the second call's values, not two rows.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFeriasInfo As FeriasInfo)
       Try
		   ValidaDados(objFeriasInfo)
			
			' With zero rows there is nothing to search, so FindByPrimaryKey is skipped and a new
			' row is created straight away.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objFeriasInfo)
				
				' FindByPrimaryKey leaves the view at EOF when no row has this key. A non-EOF view
				' is already on the matching row, and the assignments below overwrite that row.
				If Me.DefaultView.EOF Then
					MyBase.AddNew
				End If
			Else
				MyBase.AddNew
			End If
		
			' Every assignment from here on targets whatever row is current: the one found by key
			' or the one just added. Nothing may move the cursor between the lookup above and
			' these writes.
			Me.Empresa_Fer = objFeriasInfo.Empresa_Fer
			Me.Obra_Fer = objFeriasInfo.Obra_Fer
			Me.DataInicio_Fer = objFeriasInfo.DataInicio_Fer
			Me.DataTermino_Fer = objFeriasInfo.DataTermino_Fer
			Me.Valor_Fer = objFeriasInfo.Valor_Fer
			Me.ValAbono_Fer = objFeriasInfo.ValAbono_Fer
			Me.ValAbonoParc_Fer = objFeriasInfo.ValAbonoParc_Fer
			Me.ValIrrf_Fer = objFeriasInfo.ValIrrf_Fer
			Me.ValInss_Fer = objFeriasInfo.ValInss_Fer
			Me.ValAdiantamento_Fer = objFeriasInfo.ValAdiantamento_Fer
			Me.ValAdiantDecTer_Fer = objFeriasInfo.ValAdiantDecTer_Fer
			Me.ValAdicional_Fer = objFeriasInfo.ValAdicional_Fer
			Me.ValSalBase_Fer = objFeriasInfo.ValSalBase_Fer
			Me.PorcIrrf_Fer = objFeriasInfo.PorcIrrf_Fer
			Me.PorcInss_Fer = objFeriasInfo.PorcInss_Fer
			Me.QtdeDias_Fer = objFeriasInfo.QtdeDias_Fer
			
			' Nullable columns are copied through this guard. When the source column is null, the
			' target column is set to null explicitly. Copying the property instead would store
			' the property's non-null value.
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.QtdeFaltas_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.QtdeFaltas_Fer)
			Else
				Me.QtdeFaltas_Fer = objFeriasInfo.QtdeFaltas_Fer
			End If
			
			Me.FeriasDefinit_Fer = objFeriasInfo.FeriasDefinit_Fer
			Me.ValTotalDesc_Fer = objFeriasInfo.ValTotalDesc_Fer
			Me.ValAssiduidade_Fer = objFeriasInfo.ValAssiduidade_Fer
			Me.ValFerDobro_Fer = objFeriasInfo.ValFerDobro_Fer
			Me.ValAbonoDobro_Fer = objFeriasInfo.ValAbonoDobro_Fer
			Me.ValMedias_Fer = objFeriasInfo.ValMedias_Fer
			Me.QtdeDiasCol_Fer = objFeriasInfo.QtdeDiasCol_Fer
			Me.MediaHoraExtra_Fer = objFeriasInfo.MediaHoraExtra_Fer
			Me.ValGratificacao_Fer = objFeriasInfo.ValGratificacao_Fer
			Me.ValLicencaRemun_Fer = objFeriasInfo.ValLicencaRemun_Fer
			Me.DataPgto_Fer = objFeriasInfo.DataPgto_Fer
			Me.UsrCad_Fer = objFeriasInfo.UsrCad_Fer
			Me.DataCad_Fer = objFeriasInfo.DataCad_Fer
			' The three key columns (NumFer_Fer, NumCapRH_Fer, DataAnoAq_Fer) are copied like any
			' other column. For a row found by key they rewrite the same values; for a new row
			' they set the key.
			Me.NumFer_Fer = objFeriasInfo.NumFer_Fer
			Me.NumCapRH_Fer = objFeriasInfo.NumCapRH_Fer
			Me.DataAnoAq_Fer = objFeriasInfo.DataAnoAq_Fer
			Me.Coletiva_Fer = objFeriasInfo.Coletiva_Fer
			
			' Same null-guard pattern as QtdeFaltas_Fer. Each column is looked up through
			' ColumnNames, so renaming a column there changes which column is tested and nulled.
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.NumProc_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.NumProc_Fer)
			Else
				Me.NumProc_Fer = objFeriasInfo.NumProc_Fer
			End If
			
			Me.DescVerbaFixa_Fer = objFeriasInfo.DescVerbaFixa_Fer
			Me.CalcDsrHxAdicNot_Fer = objFeriasInfo.CalcDsrHxAdicNot_Fer
			Me.CalcSobPerAquisitivo_Fer = objFeriasInfo.CalcSobPerAquisitivo_Fer
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.EmpresaProc_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.EmpresaProc_Fer)
			Else
				Me.EmpresaProc_Fer = objFeriasInfo.EmpresaProc_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.ObraProc_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.ObraProc_Fer)
			Else
				Me.ObraProc_Fer = objFeriasInfo.ObraProc_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.ValTribFgtsD_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.ValTribFgtsD_Fer)
			Else
				Me.ValTribFgtsD_Fer = objFeriasInfo.ValTribFgtsD_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.ValFgtsD_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.ValFgtsD_Fer)
			Else
				Me.ValFgtsD_Fer = objFeriasInfo.ValFgtsD_Fer
			End If
			
			' LicencaRemunerada_Fer is copied without a null check, like every other unguarded
			' column in this method. A null in one of those columns on the source object is not
			' handled here.
			Me.LicencaRemunerada_Fer = objFeriasInfo.LicencaRemunerada_Fer
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.CAP_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.CAP_Fer)
			Else
				Me.CAP_Fer = objFeriasInfo.CAP_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.ValTribIrrf_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.ValTribIrrf_Fer)
			Else
				Me.ValTribIrrf_Fer = objFeriasInfo.ValTribIrrf_Fer
			End If
			
			Me.AbonoAntesDepois_Fer = objFeriasInfo.AbonoAntesDepois_Fer
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.QtdeDiasAbono_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.QtdeDiasAbono_Fer)
			Else
				Me.QtdeDiasAbono_Fer = objFeriasInfo.QtdeDiasAbono_Fer
			End If
			
			Me.AvosInteiroFracionado_Fer = objFeriasInfo.AvosInteiroFracionado_Fer
			Me.FeriasConvencao_Fer = objFeriasInfo.FeriasConvencao_Fer
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.DataIniFerias_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.DataIniFerias_Fer)
			Else
				Me.DataIniFerias_Fer = objFeriasInfo.DataIniFerias_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.DataFimFerias_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.DataFimFerias_Fer)
			Else
				Me.DataFimFerias_Fer = objFeriasInfo.DataFimFerias_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.CodCargo_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.CodCargo_Fer)
			Else
				Me.CodCargo_Fer = objFeriasInfo.CodCargo_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.NumFunc_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.NumFunc_Fer)
			Else
				Me.NumFunc_Fer = objFeriasInfo.NumFunc_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.CodDep_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.CodDep_Fer)
			Else
				Me.CodDep_Fer = objFeriasInfo.CodDep_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.MediasHoraExtraSeparada_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.MediasHoraExtraSeparada_Fer)
			Else
				Me.MediasHoraExtraSeparada_Fer = objFeriasInfo.MediasHoraExtraSeparada_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.Observacao_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.Observacao_Fer)
			Else
				Me.Observacao_Fer = objFeriasInfo.Observacao_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.QtdeDiasLicRemunerada_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.QtdeDiasLicRemunerada_Fer)
			Else
				Me.QtdeDiasLicRemunerada_Fer = objFeriasInfo.QtdeDiasLicRemunerada_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.QtdeDiasNConsiderados_fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.QtdeDiasNConsiderados_fer)
			Else
				Me.QtdeDiasNConsiderados_fer = objFeriasInfo.QtdeDiasNConsiderados_fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.AbonoDasFaltas_fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.AbonoDasFaltas_fer)
			Else
				Me.AbonoDasFaltas_fer = objFeriasInfo.AbonoDasFaltas_fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.DobroParcial_fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.DobroParcial_fer)
			Else
				Me.DobroParcial_fer = objFeriasInfo.DobroParcial_fer
			End If
			
			' CalculoUmTerco_Fer is unguarded, while the related NumFerSemUmTerco_Fer and
			' RemuneracaoUmTerco_Fer below are copied through the null guard.
			Me.CalculoUmTerco_Fer = objFeriasInfo.CalculoUmTerco_Fer
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.NumFerSemUmTerco_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.NumFerSemUmTerco_Fer)
			Else
				Me.NumFerSemUmTerco_Fer = objFeriasInfo.NumFerSemUmTerco_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.RemuneracaoUmTerco_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.RemuneracaoUmTerco_Fer)
			Else
				Me.RemuneracaoUmTerco_Fer = objFeriasInfo.RemuneracaoUmTerco_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.BaseBrutaIRRF_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.BaseBrutaIRRF_Fer)
			Else
				Me.BaseBrutaIRRF_Fer = objFeriasInfo.BaseBrutaIRRF_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.VlrDedIRRFPensao_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.VlrDedIRRFPensao_Fer)
			Else
				Me.VlrDedIRRFPensao_Fer = objFeriasInfo.VlrDedIRRFPensao_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.VlrDedIRRFDependente_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.VlrDedIRRFDependente_Fer)
			Else
				Me.VlrDedIRRFDependente_Fer = objFeriasInfo.VlrDedIRRFDependente_Fer
			End If
			
			If objFeriasInfo.IsColumnNull(objFeriasInfo.ColumnNames.IndicaCalculoIRRF_Fer) Then
				Me.SetColumnNull(objFeriasInfo.ColumnNames.IndicaCalculoIRRF_Fer)
			Else
				Me.IndicaCalculoIRRF_Fer = objFeriasInfo.IndicaCalculoIRRF_Fer
			End If
			
			' DataPrevistaPgto_Fer is the last column copied. The row is filled in memory only;
			' this method performs no database write itself.
			Me.DataPrevistaPgto_Fer = objFeriasInfo.DataPrevistaPgto_Fer
		Catch ex As Exception
			
			' A bare Throw rethrows the original exception with its stack trace. The catch block
			' adds no handling, so any failure (including from ValidaDados) reaches the caller
			' unchanged.
			Throw 
		End Try
    End Sub
	
    ''' <summary>
    ''' ValidaDados runs before MyBase.Insert, so data it rejects never reaches the base insert.
    ''' Unlike AddNew, this method does not touch the current row.
    ''' </summary>
    Public Sub Insert(ByVal objFeriasInfo As FeriasInfo)
        
        Try
			
			ValidaDados(objFeriasInfo)
			
			MyBase.Insert(objFeriasInfo)
		Catch ex As Exception
			
			Throw 
		End Try
    End Sub
	
    ''' <summary>
    ''' Same order as Insert: validation first, then the base class Alter with the whole FeriasInfo.
    ''' </summary>
    Public Sub Alter(ByVal objFeriasInfo As FeriasInfo)
        
        Try
			
			ValidaDados(objFeriasInfo)
			
			MyBase.Alter(objFeriasInfo)
		Catch ex As Exception
			
			Throw 
		End Try
    End Sub
	
    ''' <summary>
    ''' Deletes by the three key values. It validates them, packs them into an otherwise default
    ''' FeriasInfo and passes it to the other overload. That overload calls ValidaDELETE again on
    ''' the same three values.
    ''' </summary>
    Public Sub Delete(ByVal DataAnoAq_Fer as Date, ByVal NumCapRH_Fer as Integer, ByVal NumFer_Fer as Int16)
		
		Try
			ValidaDELETE(DataAnoAq_Fer,NumCapRH_Fer,NumFer_Fer)
			
            ' Only the three key fields are set; every other field keeps the FeriasInfo default
            ' value. Whatever MyBase.Delete uses therefore has to rely on the key columns alone.
            Dim objFeriasInfo as New FeriasInfo

            objFeriasInfo.DataAnoAq_Fer = DataAnoAq_Fer
            objFeriasInfo.NumCapRH_Fer = NumCapRH_Fer
            objFeriasInfo.NumFer_Fer = NumFer_Fer
            Delete(objFeriasInfo)
        Catch ex As Exception
			Throw 
        End Try
    End Sub
	
    ''' <summary>
    ''' Deletes through the base class first, then mirrors the deletion in the rows loaded in this
    ''' entity. After the call, the deleted record no longer shows in this object's view.
    ''' </summary>
    Public Sub Delete(ByVal objFeriasInfo As FeriasInfo)
		Dim objFerias As New Ferias
		
        Try
			ValidaDELETE(objFeriasInfo.DataAnoAq_Fer,objFeriasInfo.NumCapRH_Fer,objFeriasInfo.NumFer_Fer)
			
			MyBase.Delete(objFeriasInfo)
			
			' With no loaded rows there is nothing local to remove, so the lookup and the position
			' save and restore are skipped.
			If Me.RowCount <> 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the cursor, so
				' the caller's view can be put back afterwards. RestaurarPosicaoFiltro runs
				' whether or not a matching row was found.
				Me.ArmazenarPosicaoEFiltro
				
				' A separate key-only FeriasInfo is built for the lookup, so the search uses just
				' the three key columns of the passed object.
				Dim objFeriasInfo1 as New FeriasInfo

                objFeriasInfo1.DataAnoAq_Fer = objFeriasInfo.DataAnoAq_Fer
                objFeriasInfo1.NumCapRH_Fer = objFeriasInfo.NumCapRH_Fer
                objFeriasInfo1.NumFer_Fer = objFeriasInfo.NumFer_Fer

                Me.FindByPrimaryKey(objFeriasInfo1)
				
				' If the row is not loaded locally (EOF after the search), no local row is
				' removed; the base delete has already been issued.
				If Not Me.DefaultView.EOF Then
					' Only the current row is affected. AcceptChanges on that same row then
					' commits the deletion in the local rows, so it is not left pending as a
					' change.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				Me.RestaurarPosicaoFiltro
			End If
        Catch ex As Exception
			Throw 
        End Try
    End Sub
	
    ''' <summary>
    ''' Builds a new FeriasInfo from the current row. It is the reverse of the copy in AddNew and
    ''' lists the same columns in the same order.
    ''' </summary>
    Public Function GetInfoData() As FeriasInfo
        Dim objFeriasInfo As New FeriasInfo
        
        ' When the view is at BOF or EOF there is no current row. The returned FeriasInfo then
        ' carries only its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF  Then
           
			objFeriasInfo.Empresa_Fer = Me.Empresa_Fer
			objFeriasInfo.Obra_Fer = Me.Obra_Fer
			objFeriasInfo.DataInicio_Fer = Me.DataInicio_Fer
			objFeriasInfo.DataTermino_Fer = Me.DataTermino_Fer
			objFeriasInfo.Valor_Fer = Me.Valor_Fer
			objFeriasInfo.ValAbono_Fer = Me.ValAbono_Fer
			objFeriasInfo.ValAbonoParc_Fer = Me.ValAbonoParc_Fer
			objFeriasInfo.ValIrrf_Fer = Me.ValIrrf_Fer
			objFeriasInfo.ValInss_Fer = Me.ValInss_Fer
			objFeriasInfo.ValAdiantamento_Fer = Me.ValAdiantamento_Fer
			objFeriasInfo.ValAdiantDecTer_Fer = Me.ValAdiantDecTer_Fer
			objFeriasInfo.ValAdicional_Fer = Me.ValAdicional_Fer
			objFeriasInfo.ValSalBase_Fer = Me.ValSalBase_Fer
			objFeriasInfo.PorcIrrf_Fer = Me.PorcIrrf_Fer
			objFeriasInfo.PorcInss_Fer = Me.PorcInss_Fer
			objFeriasInfo.QtdeDias_Fer = Me.QtdeDias_Fer
			' Null columns are skipped rather than read, so the matching FeriasInfo field keeps
			' its default. The null state itself is not passed on to the returned object. Column
			' names here are string literals, while AddNew uses ColumnNames, so a renamed column
			' has to be changed in both forms.
			If Not Me.IsColumnNull("QtdeFaltas_Fer") Then
				objFeriasInfo.QtdeFaltas_Fer = Me.QtdeFaltas_Fer
			End If
			objFeriasInfo.FeriasDefinit_Fer = Me.FeriasDefinit_Fer
			objFeriasInfo.ValTotalDesc_Fer = Me.ValTotalDesc_Fer
			objFeriasInfo.ValAssiduidade_Fer = Me.ValAssiduidade_Fer
			objFeriasInfo.ValFerDobro_Fer = Me.ValFerDobro_Fer
			objFeriasInfo.ValAbonoDobro_Fer = Me.ValAbonoDobro_Fer
			objFeriasInfo.ValMedias_Fer = Me.ValMedias_Fer
			objFeriasInfo.QtdeDiasCol_Fer = Me.QtdeDiasCol_Fer
			objFeriasInfo.MediaHoraExtra_Fer = Me.MediaHoraExtra_Fer
			objFeriasInfo.ValGratificacao_Fer = Me.ValGratificacao_Fer
			objFeriasInfo.ValLicencaRemun_Fer = Me.ValLicencaRemun_Fer
			objFeriasInfo.DataPgto_Fer = Me.DataPgto_Fer
			objFeriasInfo.UsrCad_Fer = Me.UsrCad_Fer
			objFeriasInfo.DataCad_Fer = Me.DataCad_Fer
			' The key columns are read like all others. A FeriasInfo taken from a positioned row
			' can be passed back to AddNew or Delete to find the same row again.
			objFeriasInfo.NumFer_Fer = Me.NumFer_Fer
			objFeriasInfo.NumCapRH_Fer = Me.NumCapRH_Fer
			objFeriasInfo.DataAnoAq_Fer = Me.DataAnoAq_Fer
			objFeriasInfo.Coletiva_Fer = Me.Coletiva_Fer
			If Not Me.IsColumnNull("NumProc_Fer") Then
				objFeriasInfo.NumProc_Fer = Me.NumProc_Fer
			End If
			objFeriasInfo.DescVerbaFixa_Fer = Me.DescVerbaFixa_Fer
			objFeriasInfo.CalcDsrHxAdicNot_Fer = Me.CalcDsrHxAdicNot_Fer
			objFeriasInfo.CalcSobPerAquisitivo_Fer = Me.CalcSobPerAquisitivo_Fer
			If Not Me.IsColumnNull("EmpresaProc_Fer") Then
				objFeriasInfo.EmpresaProc_Fer = Me.EmpresaProc_Fer
			End If
			If Not Me.IsColumnNull("ObraProc_Fer") Then
				objFeriasInfo.ObraProc_Fer = Me.ObraProc_Fer
			End If
			If Not Me.IsColumnNull("ValTribFgtsD_Fer") Then
				objFeriasInfo.ValTribFgtsD_Fer = Me.ValTribFgtsD_Fer
			End If
			If Not Me.IsColumnNull("ValFgtsD_Fer") Then
				objFeriasInfo.ValFgtsD_Fer = Me.ValFgtsD_Fer
			End If
			objFeriasInfo.LicencaRemunerada_Fer = Me.LicencaRemunerada_Fer
			If Not Me.IsColumnNull("CAP_Fer") Then
				objFeriasInfo.CAP_Fer = Me.CAP_Fer
			End If
			If Not Me.IsColumnNull("ValTribIrrf_Fer") Then
				objFeriasInfo.ValTribIrrf_Fer = Me.ValTribIrrf_Fer
			End If
			objFeriasInfo.AbonoAntesDepois_Fer = Me.AbonoAntesDepois_Fer
			If Not Me.IsColumnNull("QtdeDiasAbono_Fer") Then
				objFeriasInfo.QtdeDiasAbono_Fer = Me.QtdeDiasAbono_Fer
			End If
			objFeriasInfo.AvosInteiroFracionado_Fer = Me.AvosInteiroFracionado_Fer
			objFeriasInfo.FeriasConvencao_Fer = Me.FeriasConvencao_Fer
			If Not Me.IsColumnNull("DataIniFerias_Fer") Then
				objFeriasInfo.DataIniFerias_Fer = Me.DataIniFerias_Fer
			End If
			If Not Me.IsColumnNull("DataFimFerias_Fer") Then
				objFeriasInfo.DataFimFerias_Fer = Me.DataFimFerias_Fer
			End If
			If Not Me.IsColumnNull("CodCargo_Fer") Then
				objFeriasInfo.CodCargo_Fer = Me.CodCargo_Fer
			End If
			If Not Me.IsColumnNull("NumFunc_Fer") Then
				objFeriasInfo.NumFunc_Fer = Me.NumFunc_Fer
			End If
			If Not Me.IsColumnNull("CodDep_Fer") Then
				objFeriasInfo.CodDep_Fer = Me.CodDep_Fer
			End If
			If Not Me.IsColumnNull("MediasHoraExtraSeparada_Fer") Then
				objFeriasInfo.MediasHoraExtraSeparada_Fer = Me.MediasHoraExtraSeparada_Fer
			End If
			If Not Me.IsColumnNull("Observacao_Fer") Then
				objFeriasInfo.Observacao_Fer = Me.Observacao_Fer
			End If
			If Not Me.IsColumnNull("QtdeDiasLicRemunerada_Fer") Then
				objFeriasInfo.QtdeDiasLicRemunerada_Fer = Me.QtdeDiasLicRemunerada_Fer
			End If
			' QtdeDiasNConsiderados_fer, AbonoDasFaltas_fer and DobroParcial_fer end in lowercase
			' "_fer". The string literals must match that exact spelling.
			If Not Me.IsColumnNull("QtdeDiasNConsiderados_fer") Then
				objFeriasInfo.QtdeDiasNConsiderados_fer = Me.QtdeDiasNConsiderados_fer
			End If
			If Not Me.IsColumnNull("AbonoDasFaltas_fer") Then
				objFeriasInfo.AbonoDasFaltas_fer = Me.AbonoDasFaltas_fer
			End If
			If Not Me.IsColumnNull("DobroParcial_fer") Then
				objFeriasInfo.DobroParcial_fer = Me.DobroParcial_fer
			End If
			objFeriasInfo.CalculoUmTerco_Fer = Me.CalculoUmTerco_Fer
			If Not Me.IsColumnNull("NumFerSemUmTerco_Fer") Then
				objFeriasInfo.NumFerSemUmTerco_Fer = Me.NumFerSemUmTerco_Fer
			End If
			If Not Me.IsColumnNull("RemuneracaoUmTerco_Fer") Then
				objFeriasInfo.RemuneracaoUmTerco_Fer = Me.RemuneracaoUmTerco_Fer
			End If
			If Not Me.IsColumnNull("BaseBrutaIRRF_Fer") Then
				objFeriasInfo.BaseBrutaIRRF_Fer = Me.BaseBrutaIRRF_Fer
			End If
			If Not Me.IsColumnNull("VlrDedIRRFPensao_Fer") Then
				objFeriasInfo.VlrDedIRRFPensao_Fer = Me.VlrDedIRRFPensao_Fer
			End If
			If Not Me.IsColumnNull("VlrDedIRRFDependente_Fer") Then
				objFeriasInfo.VlrDedIRRFDependente_Fer = Me.VlrDedIRRFDependente_Fer
			End If
			If Not Me.IsColumnNull("IndicaCalculoIRRF_Fer") Then
				objFeriasInfo.IndicaCalculoIRRF_Fer = Me.IndicaCalculoIRRF_Fer
			End If
			objFeriasInfo.DataPrevistaPgto_Fer = Me.DataPrevistaPgto_Fer
        End If

        ' Assigning to the function name sets the return value. At BOF or EOF the returned object
        ' holds only defaults.
        GetInfoData = objFeriasInfo
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class Parameters
        ''' <summary>
        ''' Each property builds and returns a new parameter on every access, so callers may set its
        ''' value without affecting later reads. Names carry the "@" prefix and mirror the column
        ''' names used in AddNew and GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Fer() As UAUADODB.Parameter
            Get
                ' Fixed-size SQL types such as SmallInt, DateTime and Bit are passed 0 as the size
                ' argument.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Fer", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Fer() As UAUADODB.Parameter
            Get
                ' Obra_Fer is the one variable-length column here, passed a size of 5, so its
                ' values are expected to fit within 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Fer", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_Fer", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_Fer", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_Fer() As UAUADODB.Parameter
            Get
                ' Monetary columns use the UAUADODB DataTypeEnum overload with adDouble, passing
                ' 18 and 6 as the extra size arguments. Other properties use the
                ' System.Data.SqlDbType overload instead.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValAbono_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAbono_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValAbonoParc_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAbonoParc_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValIrrf_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValIrrf_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValInss_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValInss_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValAdiantamento_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAdiantamento_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValAdiantDecTer_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAdiantDecTer_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValAdicional_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAdicional_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValSalBase_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValSalBase_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PorcIrrf_Fer() As UAUADODB.Parameter
            Get
                ' The two percentage columns, PorcIrrf_Fer and PorcInss_Fer, pass 8 and 5 instead
                ' of the 18 and 6 used for the monetary columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcIrrf_Fer", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property PorcInss_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcInss_Fer", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeDias_Fer() As UAUADODB.Parameter
            Get
                ' QtdeDias_Fer is a day count but is declared with the same adDouble 18, 6 shape
                ' as the monetary columns, so fractional values are accepted. QtdeFaltas_Fer and
                ' QtdeDiasCol_Fer follow the same pattern.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDias_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeFaltas_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeFaltas_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property FeriasDefinit_Fer() As UAUADODB.Parameter
            Get
                ' FeriasDefinit_Fer is a Bit parameter, created through the SqlDbType overload
                ' with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@FeriasDefinit_Fer", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValTotalDesc_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValTotalDesc_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValAssiduidade_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAssiduidade_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValFerDobro_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValFerDobro_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValAbonoDobro_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValAbonoDobro_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValMedias_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValMedias_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeDiasCol_Fer() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasCol_Fer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property MediaHoraExtra_Fer() As UAUADODB.Parameter
            Get
                ' MediaHoraExtra_Fer is declared as Bit, unlike the neighbouring numeric columns.
                ' Only columns up to this one have a parameter property in this part of the class.
                Return UAUADODBUtil.CriaADODBAParameter("@MediaHoraExtra_Fer", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
    End Class
	
End Class
