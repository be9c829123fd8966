' Fills one row of the entity's recordset from a ReceberRecebidaParcelasInfo. When rows are
' loaded, it reuses the row that shares the Info's key; otherwise it adds a blank row. Control
' passes first to ValidaDados, which rejects a missing Obra_Prc, NomeCliente_ven, DataCadastro_prc
' or DataVisao_prc. It then passes to FindByPrimaryKey and the base AddNew, and finally through a
' long run of column copies into whichever row is current. The only state these steps share is the
' recordset cursor held by the base class, so each copy lands on the row that the lookup or the
' add left current. The class is MustInherit, so it is used through a concrete subclass.
Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AddNew"
	''' <summary>
	''' Adds a new record, or fills the existing record with the same primary key.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objReceberRecebidaParcelasInfo As ReceberRecebidaParcelasInfo)
		' Only one row is touched per call: either the row matching the Info's key or a newly
		' added one.
		Try
			' Validation runs before the lookup or AddNew. If it throws, no row is added and the
			' current position is not moved by this call.
			ValidaDados(objReceberRecebidaParcelasInfo)
			' The key lookup runs only when rows are loaded. With RowCount at zero, the lookup is
			' skipped and a new row is always added, whatever key the Info carries. Calling this
			' twice with the same key therefore yields one row only if the first call left a row
			' in the set for the second lookup to find.
			If Not MyBase.RowCount = 0 Then
				' The whole Info is passed to the lookup, and the key configured for this entity
				' is the single column Num_rrc. No return value is read here. The outcome is taken
				' from the recordset's EOF flag on the next line, so this code relies on the
				' lookup leaving the cursor past the end when nothing matches.
				MyBase.FindByPrimaryKey(objReceberRecebidaParcelasInfo)
				' EOF after the lookup means no row matched the Info's key, so a new row is
				' appended. If a row did match, it stays current and every assignment below
				' overwrites it in place. The cast fails with an InvalidCastException if
				' DefaultView is not a UAUADODB.RecordsetClass.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' MyBase binds this call to the base class's parameterless AddNew rather than
					' to this overload. In the matched-row branch this line does not run, so a
					' matched row is reused and no row is added. The method never assigns Num_rrc,
					' so a matched row keeps the key it was found with.
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to search, so the new row is added
				' directly.
				MyBase.AddNew()
			End If
			'Object Properties
			Me.Empresa_prc = objReceberRecebidaParcelasInfo.Empresa_prc
			' ValidaDados has already thrown if Obra_Prc was Nothing, so this copy never writes
			' Nothing for it.
			Me.Obra_Prc = objReceberRecebidaParcelasInfo.Obra_Prc
			' Empresa_prc, Obra_Prc and NumVend_prc are copied without an IsColumnNull branch.
			' Across the method, ten columns take this unguarded path. Validation checks only four
			' of them first: Obra_Prc, NomeCliente_ven, DataCadastro_prc and DataVisao_prc.
			Me.NumVend_prc = objReceberRecebidaParcelasInfo.NumVend_prc
			' A null in the Info is written as a null on this row, not skipped. So when an
			' existing row is matched, its stored value is cleared rather than kept. For example,
			' if the matched row holds 150 in ValorMulta_prcVenda and the Info has that column
			' null, the row ends with null, not 150. Every guarded column below follows this rule,
			' so the call replaces the whole record and never merges into it.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorCorrecao_prcVenda) Then
				' The column name comes from the Info's ColumnNames but is applied to this entity.
				' The two classes must name each column the same way for the null to land on the
				' intended field.
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorCorrecao_prcVenda)
			Else
				' The Info's typed property is read only in this Else branch, so its value for a
				' null column is never consulted or written.
				Me.ValorCorrecao_prcVenda = objReceberRecebidaParcelasInfo.ValorCorrecao_prcVenda
			End If
			' The column sequence here follows the order in which CreateParameters appends its
			' parameters, minus the trailing Num_rrc. That makes a column missing from one list
			' easy to find in the other. It is CreateParameters, not this sequence, whose order
			' has to match the command text.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorCorrecaoAtr_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorCorrecaoAtr_prcVenda)
			Else
				Me.ValorCorrecaoAtr_prcVenda = objReceberRecebidaParcelasInfo.ValorCorrecaoAtr_prcVenda
			End If
			' Each guarded block has the same three-part shape: test the Info, null the entity
			' column, or assign through the property. Adding a column means adding one such block
			' here and a parameter in CreateParameters at the position the command text gives it.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorJurosParc_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorJurosParc_prcVenda)
			Else
				Me.ValorJurosParc_prcVenda = objReceberRecebidaParcelasInfo.ValorJurosParc_prcVenda
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorMulta_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorMulta_prcVenda)
			Else
				Me.ValorMulta_prcVenda = objReceberRecebidaParcelasInfo.ValorMulta_prcVenda
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorJuros_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorJuros_prcVenda)
			Else
				Me.ValorJuros_prcVenda = objReceberRecebidaParcelasInfo.ValorJuros_prcVenda
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorAcres_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorAcres_prcVenda)
			Else
				Me.ValorAcres_prcVenda = objReceberRecebidaParcelasInfo.ValorAcres_prcVenda
			End If
			' ValorDesconto_prcVenda, VlrDescAdiant_prcVenda, ValDescontoCusta_prc and
			' ValDescontoImposto_prc are four separate columns. A null in one clears only that
			' column and leaves the other three as assigned.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorDesconto_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorDesconto_prcVenda)
			Else
				Me.ValorDesconto_prcVenda = objReceberRecebidaParcelasInfo.ValorDesconto_prcVenda
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrDescAdiant_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrDescAdiant_prcVenda)
			Else
				Me.VlrDescAdiant_prcVenda = objReceberRecebidaParcelasInfo.VlrDescAdiant_prcVenda
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValDescontoCusta_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValDescontoCusta_prc)
			Else
				Me.ValDescontoCusta_prc = objReceberRecebidaParcelasInfo.ValDescontoCusta_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValDescontoImposto_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValDescontoImposto_prc)
			Else
				Me.ValDescontoImposto_prc = objReceberRecebidaParcelasInfo.ValDescontoImposto_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlCorrecaoEmb_prcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlCorrecaoEmb_prcVenda)
			Else
				Me.VlCorrecaoEmb_prcVenda = objReceberRecebidaParcelasInfo.VlCorrecaoEmb_prcVenda
			End If
			' ValorResiduo_Prc and Valor_PrcVenda are separate columns. Neither is computed from
			' the amounts above; each is taken straight from its own Info property.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorResiduo_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorResiduo_Prc)
			Else
				Me.ValorResiduo_Prc = objReceberRecebidaParcelasInfo.ValorResiduo_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Valor_PrcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Valor_PrcVenda)
			Else
				Me.Valor_PrcVenda = objReceberRecebidaParcelasInfo.Valor_PrcVenda
			End If
			' Tipo_Prc is not the same column as TIPO_ven further down. VB ignores case, so only
			' the suffix keeps the two property names apart.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Tipo_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Tipo_Prc)
			Else
				Me.Tipo_Prc = objReceberRecebidaParcelasInfo.Tipo_Prc
			End If
			' NumParc_prc and NumParcGer_prc are copied independently. Nothing here checks how
			' either relates to the other or to TotParc_Prc.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.NumParc_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.NumParc_prc)
			Else
				Me.NumParc_prc = objReceberRecebidaParcelasInfo.NumParc_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.NumParcGer_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.NumParcGer_prc)
			Else
				Me.NumParcGer_prc = objReceberRecebidaParcelasInfo.NumParcGer_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.IdxReaj_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.IdxReaj_Prc)
			Else
				Me.IdxReaj_Prc = objReceberRecebidaParcelasInfo.IdxReaj_Prc
			End If
			' Multa_ven, MultaFracionada_ven and Juros_ven carry the _ven suffix but are written
			' onto this row like every other column. The method treats no column differently
			' because of its suffix.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Multa_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Multa_ven)
			Else
				Me.Multa_ven = objReceberRecebidaParcelasInfo.Multa_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.MultaFracionada_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.MultaFracionada_ven)
			Else
				Me.MultaFracionada_ven = objReceberRecebidaParcelasInfo.MultaFracionada_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Juros_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Juros_ven)
			Else
				Me.Juros_ven = objReceberRecebidaParcelasInfo.Juros_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ComoParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ComoParc_Prc)
			Else
				Me.ComoParc_Prc = objReceberRecebidaParcelasInfo.ComoParc_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.TotParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.TotParc_Prc)
			Else
				Me.TotParc_Prc = objReceberRecebidaParcelasInfo.TotParc_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorTaxaBol_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorTaxaBol_Prc)
			Else
				Me.ValorTaxaBol_Prc = objReceberRecebidaParcelasInfo.ValorTaxaBol_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.JurosParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.JurosParc_Prc)
			Else
				Me.JurosParc_Prc = objReceberRecebidaParcelasInfo.JurosParc_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.AmortParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.AmortParc_Prc)
			Else
				Me.AmortParc_Prc = objReceberRecebidaParcelasInfo.AmortParc_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.GrupoIdx_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.GrupoIdx_Prc)
			Else
				Me.GrupoIdx_Prc = objReceberRecebidaParcelasInfo.GrupoIdx_Prc
			End If
			' The date columns follow the same rule as the amounts: a null date in the Info clears
			' the row's date rather than leaving the old one in place.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Data_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Data_Prc)
			Else
				Me.Data_Prc = objReceberRecebidaParcelasInfo.Data_Prc
			End If
			' DataCad_ven, DataCad_Prc further down and DataCadastro_prc at the end are three
			' distinct columns. Only DataCadastro_prc is required by ValidaDadosNotNull, so the
			' other two may be null in the Info and are then cleared on a matched row.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCad_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCad_ven)
			Else
				Me.DataCad_ven = objReceberRecebidaParcelasInfo.DataCad_ven
			End If
			' Data_ven, DataCancel_ven and DataCessao_ven each have their own guard.
			' DataCancel_ven can be set while DataCessao_ven is null, and the row keeps exactly
			' that mix.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Data_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Data_ven)
			Else
				Me.Data_ven = objReceberRecebidaParcelasInfo.Data_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCancel_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCancel_ven)
			Else
				Me.DataCancel_ven = objReceberRecebidaParcelasInfo.DataCancel_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCessao_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCessao_ven)
			Else
				Me.DataCessao_ven = objReceberRecebidaParcelasInfo.DataCessao_ven
			End If
			' DtIdxParc_Prc, DtJurParc_Prc and DtParc_Prc are distinct date columns. Each is taken
			' from its own Info property, with no check on how the three dates order against each
			' other.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DtIdxParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DtIdxParc_Prc)
			Else
				Me.DtIdxParc_Prc = objReceberRecebidaParcelasInfo.DtIdxParc_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DtJurParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DtJurParc_Prc)
			Else
				Me.DtJurParc_Prc = objReceberRecebidaParcelasInfo.DtJurParc_Prc
			End If
			' DataPror_prc and DataProrrogacao_Prc, copied later, are separate columns. Setting
			' one does not set the other, and each is read from its own Info property.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataPror_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataPror_prc)
			Else
				Me.DataPror_prc = objReceberRecebidaParcelasInfo.DataPror_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DtParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DtParc_Prc)
			Else
				Me.DtParc_Prc = objReceberRecebidaParcelasInfo.DtParc_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.BegEndParc_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.BegEndParc_Prc)
			Else
				Me.BegEndParc_Prc = objReceberRecebidaParcelasInfo.BegEndParc_Prc
			End If
			' The three Cobrar columns are guarded one by one. For example, if a matched row has
			' CobrarMulta_prc set and the Info holds null for it, the row ends with
			' CobrarMulta_prc null while CobrarCorrecao_prc and CobrarJurosAtr_prc take whatever
			' the Info gives them.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarMulta_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarMulta_prc)
			Else
				Me.CobrarMulta_prc = objReceberRecebidaParcelasInfo.CobrarMulta_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarCorrecao_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarCorrecao_prc)
			Else
				Me.CobrarCorrecao_prc = objReceberRecebidaParcelasInfo.CobrarCorrecao_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarJurosAtr_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarJurosAtr_prc)
			Else
				Me.CobrarJurosAtr_prc = objReceberRecebidaParcelasInfo.CobrarJurosAtr_prc
			End If
			' ValPrincipalReal_PrcVenda and VlrPrincipal_PrcVenda, copied later, are distinct
			' columns. Both are guarded, and each comes from its own Info property.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValPrincipalReal_PrcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValPrincipalReal_PrcVenda)
			Else
				Me.ValPrincipalReal_PrcVenda = objReceberRecebidaParcelasInfo.ValPrincipalReal_PrcVenda
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValJurosReal_PrcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValJurosReal_PrcVenda)
			Else
				Me.ValJurosReal_PrcVenda = objReceberRecebidaParcelasInfo.ValJurosReal_PrcVenda
			End If
			' Cliente_Prc, NomeCliente_ven and Calculado_ven are copied with no IsColumnNull test,
			' unlike the guarded columns around them.
			Me.Cliente_Prc = objReceberRecebidaParcelasInfo.Cliente_Prc
			' NomeCliente_ven is the second of the four fields that validation requires, so this
			' unguarded copy never writes Nothing for it. Cliente_Prc above has no such check and
			' is copied exactly as the Info holds it.
			Me.NomeCliente_ven = objReceberRecebidaParcelasInfo.NomeCliente_ven
			' Calculado_ven is neither guarded nor validated. Whatever its Info property returns
			' is written, even when the Info marks that column as null.
			Me.Calculado_ven = objReceberRecebidaParcelasInfo.Calculado_ven
			' From here the guarded pattern resumes and runs unbroken until
			' CorrecaoAtrasoPerson_ven.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.TIPO_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.TIPO_ven)
			Else
				Me.TIPO_ven = objReceberRecebidaParcelasInfo.TIPO_ven
			End If
			' The Cap columns from Cap_Prc to CapDescontoCusta_prc form one run of eleven guarded
			' copies. CapRepasse_Prc shares the prefix but is copied later, after
			' JuroAtrasoMensal_ven.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Cap_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Cap_Prc)
			Else
				Me.Cap_Prc = objReceberRecebidaParcelasInfo.Cap_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapCorrecaoAtr_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapCorrecaoAtr_Prc)
			Else
				Me.CapCorrecaoAtr_Prc = objReceberRecebidaParcelasInfo.CapCorrecaoAtr_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapJuros_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapJuros_Prc)
			Else
				Me.CapJuros_Prc = objReceberRecebidaParcelasInfo.CapJuros_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapCorrecao_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapCorrecao_Prc)
			Else
				Me.CapCorrecao_Prc = objReceberRecebidaParcelasInfo.CapCorrecao_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapMulta_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapMulta_Prc)
			Else
				Me.CapMulta_Prc = objReceberRecebidaParcelasInfo.CapMulta_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapJurosAtr_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapJurosAtr_Prc)
			Else
				Me.CapJurosAtr_Prc = objReceberRecebidaParcelasInfo.CapJurosAtr_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapAcrescimo_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapAcrescimo_Prc)
			Else
				Me.CapAcrescimo_Prc = objReceberRecebidaParcelasInfo.CapAcrescimo_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapDesconto_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapDesconto_Prc)
			Else
				Me.CapDesconto_Prc = objReceberRecebidaParcelasInfo.CapDesconto_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapDescontoAntec_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapDescontoAntec_Prc)
			Else
				Me.CapDescontoAntec_Prc = objReceberRecebidaParcelasInfo.CapDescontoAntec_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapTaxaBol_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapTaxaBol_prc)
			Else
				Me.CapTaxaBol_prc = objReceberRecebidaParcelasInfo.CapTaxaBol_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapDescontoCusta_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapDescontoCusta_prc)
			Else
				Me.CapDescontoCusta_prc = objReceberRecebidaParcelasInfo.CapDescontoCusta_prc
			End If
			' ObraFiscal_Ven is guarded, while Obra_Prc near the top is not. A null ObraFiscal_Ven
			' clears that column, whereas Obra_Prc cannot be Nothing once validation has passed.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ObraFiscal_Ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ObraFiscal_Ven)
			Else
				Me.ObraFiscal_Ven = objReceberRecebidaParcelasInfo.ObraFiscal_Ven
			End If
			' ValorTot_Ven, VlrVendLiq_Ven and ValorDeposito_Venda are copied independently. No
			' value here is computed from another, so any agreement among them depends on what the
			' Info already holds.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorTot_Ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorTot_Ven)
			Else
				Me.ValorTot_Ven = objReceberRecebidaParcelasInfo.ValorTot_Ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrVendLiq_Ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrVendLiq_Ven)
			Else
				Me.VlrVendLiq_Ven = objReceberRecebidaParcelasInfo.VlrVendLiq_Ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorDeposito_Venda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValorDeposito_Venda)
			Else
				Me.ValorDeposito_Venda = objReceberRecebidaParcelasInfo.ValorDeposito_Venda
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.AntecipaJurosLinear_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.AntecipaJurosLinear_ven)
			Else
				Me.AntecipaJurosLinear_ven = objReceberRecebidaParcelasInfo.AntecipaJurosLinear_ven
			End If
			' PeriodoMesReajuste_ven and PeriodoMesJuros_ven, copied later, are separate columns
			' with separate guards.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.PeriodoMesReajuste_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.PeriodoMesReajuste_ven)
			Else
				Me.PeriodoMesReajuste_ven = objReceberRecebidaParcelasInfo.PeriodoMesReajuste_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ZerarCorrecaoNegativa_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ZerarCorrecaoNegativa_ven)
			Else
				Me.ZerarCorrecaoNegativa_ven = objReceberRecebidaParcelasInfo.ZerarCorrecaoNegativa_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.JuroAtrasoMensal_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.JuroAtrasoMensal_ven)
			Else
				Me.JuroAtrasoMensal_ven = objReceberRecebidaParcelasInfo.JuroAtrasoMensal_ven
			End If
			' CapRepasse_Prc is the one Cap column set apart from the run above, and its guard
			' works the same way.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapRepasse_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CapRepasse_Prc)
			Else
				Me.CapRepasse_Prc = objReceberRecebidaParcelasInfo.CapRepasse_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CorrecaoCrescente_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CorrecaoCrescente_ven)
			Else
				Me.CorrecaoCrescente_ven = objReceberRecebidaParcelasInfo.CorrecaoCrescente_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Data_Dep) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.Data_Dep)
			Else
				Me.Data_Dep = objReceberRecebidaParcelasInfo.Data_Dep
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.SPEDPisCofins_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.SPEDPisCofins_ven)
			Else
				Me.SPEDPisCofins_ven = objReceberRecebidaParcelasInfo.SPEDPisCofins_ven
			End If
			' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven are independent columns, each nulled
			' or assigned on its own.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValProvisaoCurto_Ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValProvisaoCurto_Ven)
			Else
				Me.ValProvisaoCurto_Ven = objReceberRecebidaParcelasInfo.ValProvisaoCurto_Ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValProvisaoLongo_Ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ValProvisaoLongo_Ven)
			Else
				Me.ValProvisaoLongo_Ven = objReceberRecebidaParcelasInfo.ValProvisaoLongo_Ven
			End If
			' CorrecaoAtrasoPerson_ven is copied with no IsColumnNull test, unlike its neighbours.
			Me.CorrecaoAtrasoPerson_ven = objReceberRecebidaParcelasInfo.CorrecaoAtrasoPerson_ven
			' Guarded copies resume after the unguarded CorrecaoAtrasoPerson_ven line and continue
			' through DataIniPeriodoAluguel_Prc.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrPrincipal_PrcVenda) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrPrincipal_PrcVenda)
			Else
				Me.VlrPrincipal_PrcVenda = objReceberRecebidaParcelasInfo.VlrPrincipal_PrcVenda
			End If
			' PorcSegJuros_prc and DataSegJuros_prc are guarded separately. The Info can leave one
			' null while setting the other, and the row then holds exactly that combination.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.PorcSegJuros_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.PorcSegJuros_prc)
			Else
				Me.PorcSegJuros_prc = objReceberRecebidaParcelasInfo.PorcSegJuros_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataSegJuros_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataSegJuros_prc)
			Else
				Me.DataSegJuros_prc = objReceberRecebidaParcelasInfo.DataSegJuros_prc
			End If
			' CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc are separate columns with separate
			' guards, so one can be cleared while the other is set.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CarenciaAtraso_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CarenciaAtraso_prc)
			Else
				Me.CarenciaAtraso_prc = objReceberRecebidaParcelasInfo.CarenciaAtraso_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CarenciaAtrasoCorrecao_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CarenciaAtrasoCorrecao_prc)
			Else
				Me.CarenciaAtrasoCorrecao_prc = objReceberRecebidaParcelasInfo.CarenciaAtrasoCorrecao_prc
			End If
			' CobrarJurosProRata_prc and CobrarJurosProRataPrimeiroMes_prc are guarded
			' independently, so either can be null while the other carries a value.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarJurosProRata_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarJurosProRata_prc)
			Else
				Me.CobrarJurosProRata_prc = objReceberRecebidaParcelasInfo.CobrarJurosProRata_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarJurosProRataPrimeiroMes_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.CobrarJurosProRataPrimeiroMes_prc)
			Else
				Me.CobrarJurosProRataPrimeiroMes_prc = objReceberRecebidaParcelasInfo.CobrarJurosProRataPrimeiroMes_prc
			End If
			' StatusVenda_ven is copied with no test on its value. The method applies no rule to
			' it beyond the null guard.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.StatusVenda_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.StatusVenda_ven)
			Else
				Me.StatusVenda_ven = objReceberRecebidaParcelasInfo.StatusVenda_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.JurosAnual_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.JurosAnual_ven)
			Else
				Me.JurosAnual_ven = objReceberRecebidaParcelasInfo.JurosAnual_ven
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.PeriodoMesJuros_ven) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.PeriodoMesJuros_ven)
			Else
				Me.PeriodoMesJuros_ven = objReceberRecebidaParcelasInfo.PeriodoMesJuros_ven
			End If
			' ParcelaReceberExcluidaVendaCancelada_prc is set from the Info like any other column.
			' This method removes no row, whatever that column holds.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ParcelaReceberExcluidaVendaCancelada_prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.ParcelaReceberExcluidaVendaCancelada_prc)
			Else
				Me.ParcelaReceberExcluidaVendaCancelada_prc = objReceberRecebidaParcelasInfo.ParcelaReceberExcluidaVendaCancelada_prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrDistDescAntecipAVP) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.VlrDistDescAntecipAVP)
			Else
				Me.VlrDistDescAntecipAVP = objReceberRecebidaParcelasInfo.VlrDistDescAntecipAVP
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataProrrogacao_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataProrrogacao_Prc)
			Else
				Me.DataProrrogacao_Prc = objReceberRecebidaParcelasInfo.DataProrrogacao_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.NumCtp_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.NumCtp_Prc)
			Else
				Me.NumCtp_Prc = objReceberRecebidaParcelasInfo.NumCtp_Prc
			End If
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCad_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataCad_Prc)
			Else
				Me.DataCad_Prc = objReceberRecebidaParcelasInfo.DataCad_Prc
			End If
			' DataIniPeriodoAluguel_Prc is the last guarded column, and every copy after it is
			' unguarded.
			If objReceberRecebidaParcelasInfo.IsColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataIniPeriodoAluguel_Prc) Then
				MyBase.SetColumnNull(objReceberRecebidaParcelasInfo.ColumnNames.DataIniPeriodoAluguel_Prc)
			Else
				Me.DataIniPeriodoAluguel_Prc = objReceberRecebidaParcelasInfo.DataIniPeriodoAluguel_Prc
			End If
			' These last three columns are copied with no IsColumnNull test. This is the end of
			' the method: it only sets values on the current row and contains no save call.
			Me.FechouVenda_prc = objReceberRecebidaParcelasInfo.FechouVenda_prc
			' DataCadastro_prc has passed the validation check, so it differs from the value
			' ValidaDadosNotNull rejects. That date is written here without an IsColumnNull test.
			Me.DataCadastro_prc = objReceberRecebidaParcelasInfo.DataCadastro_prc
			' DataVisao_prc is the last assignment, and validation has ruled out its default
			' value, as it did for DataCadastro_prc. Because it is written last, a failure in any
			' earlier setter leaves this column holding the matched row's previous value, or
			' whatever a new row started with.
			Me.DataVisao_prc = objReceberRecebidaParcelasInfo.DataVisao_prc
		Catch ex As Exception
			' Throw rethrows the same exception with its stack trace intact. Nothing is undone on
			' the way out. If a setter fails partway, the current row keeps the values already
			' assigned, whether it was the new row or the matched one.
			Throw
		End Try

	End Sub
#End Region

End Class
