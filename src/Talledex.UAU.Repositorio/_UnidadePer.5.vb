' Removes UnidadePer records and mirrors the removal in the loaded recordset, copies the current
' row into a UnidadePerInfo, and supplies typed ADO parameters and column-name strings for the
' same columns. Delete runs ValidaDELETE first, then the base Delete. Only then, if rows are
' loaded, does it search DefaultView by Empresa_unid, Prod_unid and NumPer_unid and remove the
' match, saving and restoring the view's position and filter around that search. GetInfoData reads
' whatever row DefaultView currently points at, so its result depends on where earlier calls left
' the cursor. Parameters and UnidadePerColumnNames hold no state of their own.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _UnidadePer
	Inherits SqlClientEntity
	''' <summary>
	''' Deletes the record whose key fields are in objUnidadePerInfo, then drops the same row from
	''' the in-memory DefaultView so this object stops showing it. Exceptions from validation, the
	''' base delete or the view update all reach the caller.
	''' </summary>
	Public Overloads Sub Delete(ByVal objUnidadePerInfo As UnidadePerInfo)
		Dim obj As New UnidadePer()
		Try
			' Validation comes before any delete, so a rule it enforces by throwing stops the
			' method before the base Delete runs. The key fields go in the order Empresa, NumPer,
			' Prod, which differs from the order in which they are copied for the search below.
			Me.ValidaDELETE(objUnidadePerInfo.Empresa_unid,objUnidadePerInfo.NumPer_unid,objUnidadePerInfo.Prod_unid)

			' The base Delete receives the whole info object; everything after this line only
			' adjusts the locally loaded data.
			MyBase.Delete(objUnidadePerInfo)

			' When RowCount is 0 there is nothing loaded to search, so the view is left untouched
			' and only the base Delete has taken effect.
			If (MyBase.RowCount <> 0) Then
				' Saves the view's position and filter because the search below moves the cursor;
				' RestaurarPosicaoFiltro puts them back so a caller walking the view keeps its
				' place.
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate info holding only the three key fields is built so the search matches
				' on key values alone, whatever else the caller's object carries.
				Dim objKeyInfo As New UnidadePerInfo()
				objKeyInfo.Empresa_unid = objUnidadePerInfo.Empresa_unid
				objKeyInfo.Prod_unid = objUnidadePerInfo.Prod_unid
				objKeyInfo.NumPer_unid = objUnidadePerInfo.NumPer_unid
				' Positions the view on the row with these key values; the outcome is read only
				' through DefaultView.EOF on the next line.
				MyBase.FindByPrimaryKey(objKeyInfo)
				' EOF after the search means no loaded row has that key, for example when it was
				' never fetched into this view; then nothing is removed locally and the method
				' still returns normally.
				If (Not DefaultView.EOF) Then
					' adAffectCurrent limits the delete to the single row found, not every row in
					' the view or its filter.
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepts the change for the current row only; other pending edits in the view
					' are left as they were.
					AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was found, restoring the position and filter saved
				' above.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			' A bare Throw rethrows the same exception with its stack trace kept, so this catch
			' passes every error through unchanged.
			Throw
		End Try
	End Sub
	''' <summary>
	''' Copies the current record into a new UnidadePerInfo. It always returns an object; with
	''' no current row every field keeps the value a new UnidadePerInfo starts with.
	''' </summary>
	Public Function GetInfoData() As UnidadePerInfo
		Dim objInfo As New UnidadePerInfo()
		' This is false when EOF or BOF is set, which is how ADO reports that there is no
		' current row.
		If CBool(Not DefaultView.EOF) AndAlso CBool(Not DefaultView.BOF) Then
			' The three key fields are copied without a null check, as are Vendido_unid,
			' UsrCad_unid and DataCad_unid below; the method relies on the current row having
			' values in them.
			objInfo.Empresa_unid = Me.Empresa_unid
			objInfo.Prod_unid = Me.Prod_unid
			objInfo.NumPer_unid = Me.NumPer_unid
			' Each nullable column is checked by its name string before its typed property is
			' read; the string must be spelled exactly as the column, as in UnidadePerColumnNames,
			' or the check no longer guards the property it precedes.
			If Not MyBase.IsColumnNull("Obra_unid") Then
				objInfo.Obra_unid = Me.Obra_unid
			End If
			' A null Qtde_unid leaves objInfo.Qtde_unid at its starting value, so a caller cannot
			' tell a null column from one that holds that same value.
			If Not MyBase.IsColumnNull("Qtde_unid") Then
				objInfo.Qtde_unid = Me.Qtde_unid
			End If
			' Vendido_unid is read directly, like the key fields, with no IsColumnNull guard.
			objInfo.Vendido_unid = Me.Vendido_unid
			If Not MyBase.IsColumnNull("Codigo_Unid") Then
				objInfo.Codigo_Unid = Me.Codigo_Unid
			End If
			If Not MyBase.IsColumnNull("PorcentPr_Unid") Then
				objInfo.PorcentPr_Unid = Me.PorcentPr_Unid
			End If
			' C1_unid through C45_unid all follow this pattern: each null column is skipped and
			' each filled one is copied as is.
			If Not MyBase.IsColumnNull("C1_unid") Then
				objInfo.C1_unid = Me.C1_unid
			End If
			If Not MyBase.IsColumnNull("C2_unid") Then
				objInfo.C2_unid = Me.C2_unid
			End If
			If Not MyBase.IsColumnNull("C3_unid") Then
				objInfo.C3_unid = Me.C3_unid
			End If
			If Not MyBase.IsColumnNull("C4_unid") Then
				objInfo.C4_unid = Me.C4_unid
			End If
			If Not MyBase.IsColumnNull("C5_unid") Then
				objInfo.C5_unid = Me.C5_unid
			End If
			If Not MyBase.IsColumnNull("C6_unid") Then
				objInfo.C6_unid = Me.C6_unid
			End If
			If Not MyBase.IsColumnNull("C7_unid") Then
				objInfo.C7_unid = Me.C7_unid
			End If
			If Not MyBase.IsColumnNull("C8_unid") Then
				objInfo.C8_unid = Me.C8_unid
			End If
			If Not MyBase.IsColumnNull("C9_unid") Then
				objInfo.C9_unid = Me.C9_unid
			End If
			If Not MyBase.IsColumnNull("C10_unid") Then
				objInfo.C10_unid = Me.C10_unid
			End If
			If Not MyBase.IsColumnNull("C11_unid") Then
				objInfo.C11_unid = Me.C11_unid
			End If
			If Not MyBase.IsColumnNull("C12_unid") Then
				objInfo.C12_unid = Me.C12_unid
			End If
			If Not MyBase.IsColumnNull("C13_unid") Then
				objInfo.C13_unid = Me.C13_unid
			End If
			If Not MyBase.IsColumnNull("C14_unid") Then
				objInfo.C14_unid = Me.C14_unid
			End If
			If Not MyBase.IsColumnNull("C15_unid") Then
				objInfo.C15_unid = Me.C15_unid
			End If
			If Not MyBase.IsColumnNull("C16_unid") Then
				objInfo.C16_unid = Me.C16_unid
			End If
			If Not MyBase.IsColumnNull("C17_unid") Then
				objInfo.C17_unid = Me.C17_unid
			End If
			If Not MyBase.IsColumnNull("C18_unid") Then
				objInfo.C18_unid = Me.C18_unid
			End If
			If Not MyBase.IsColumnNull("C19_unid") Then
				objInfo.C19_unid = Me.C19_unid
			End If
			If Not MyBase.IsColumnNull("C20_unid") Then
				objInfo.C20_unid = Me.C20_unid
			End If
			If Not MyBase.IsColumnNull("C21_unid") Then
				objInfo.C21_unid = Me.C21_unid
			End If
			If Not MyBase.IsColumnNull("C22_unid") Then
				objInfo.C22_unid = Me.C22_unid
			End If
			If Not MyBase.IsColumnNull("C23_unid") Then
				objInfo.C23_unid = Me.C23_unid
			End If
			If Not MyBase.IsColumnNull("C24_unid") Then
				objInfo.C24_unid = Me.C24_unid
			End If
			If Not MyBase.IsColumnNull("C25_unid") Then
				objInfo.C25_unid = Me.C25_unid
			End If
			If Not MyBase.IsColumnNull("C26_unid") Then
				objInfo.C26_unid = Me.C26_unid
			End If
			If Not MyBase.IsColumnNull("C27_unid") Then
				objInfo.C27_unid = Me.C27_unid
			End If
			If Not MyBase.IsColumnNull("C28_unid") Then
				objInfo.C28_unid = Me.C28_unid
			End If
			If Not MyBase.IsColumnNull("C29_unid") Then
				objInfo.C29_unid = Me.C29_unid
			End If
			If Not MyBase.IsColumnNull("C30_unid") Then
				objInfo.C30_unid = Me.C30_unid
			End If
			If Not MyBase.IsColumnNull("C31_unid") Then
				objInfo.C31_unid = Me.C31_unid
			End If
			If Not MyBase.IsColumnNull("C32_unid") Then
				objInfo.C32_unid = Me.C32_unid
			End If
			If Not MyBase.IsColumnNull("C33_unid") Then
				objInfo.C33_unid = Me.C33_unid
			End If
			If Not MyBase.IsColumnNull("C34_unid") Then
				objInfo.C34_unid = Me.C34_unid
			End If
			If Not MyBase.IsColumnNull("C35_unid") Then
				objInfo.C35_unid = Me.C35_unid
			End If
			If Not MyBase.IsColumnNull("C36_unid") Then
				objInfo.C36_unid = Me.C36_unid
			End If
			If Not MyBase.IsColumnNull("C37_unid") Then
				objInfo.C37_unid = Me.C37_unid
			End If
			If Not MyBase.IsColumnNull("C38_unid") Then
				objInfo.C38_unid = Me.C38_unid
			End If
			If Not MyBase.IsColumnNull("C39_unid") Then
				objInfo.C39_unid = Me.C39_unid
			End If
			If Not MyBase.IsColumnNull("C40_unid") Then
				objInfo.C40_unid = Me.C40_unid
			End If
			If Not MyBase.IsColumnNull("C41_unid") Then
				objInfo.C41_unid = Me.C41_unid
			End If
			If Not MyBase.IsColumnNull("C42_unid") Then
				objInfo.C42_unid = Me.C42_unid
			End If
			If Not MyBase.IsColumnNull("C43_unid") Then
				objInfo.C43_unid = Me.C43_unid
			End If
			If Not MyBase.IsColumnNull("C44_unid") Then
				objInfo.C44_unid = Me.C44_unid
			End If
			If Not MyBase.IsColumnNull("C45_unid") Then
				objInfo.C45_unid = Me.C45_unid
			End If
			If Not MyBase.IsColumnNull("Anexos_unid") Then
				objInfo.Anexos_unid = Me.Anexos_unid
			End If
			If Not MyBase.IsColumnNull("Identificador_unid") Then
				objInfo.Identificador_unid = Me.Identificador_unid
			End If
			' UsrCad_unid and DataCad_unid are read directly even though the optional columns on
			' either side of them are checked first.
			objInfo.UsrCad_unid = Me.UsrCad_unid
			objInfo.DataCad_unid = Me.DataCad_unid
			' ValPreco_unid is guarded like the other optional numeric columns; a null price comes
			' back as the info's starting value.
			If Not MyBase.IsColumnNull("ValPreco_unid") Then
				objInfo.ValPreco_unid = Me.ValPreco_unid
			End If
			' FracaoIdeal_unid and FracaoIdealDecimal_unid are separate columns copied
			' independently; neither is derived from the other here.
			If Not MyBase.IsColumnNull("FracaoIdeal_unid") Then
				objInfo.FracaoIdeal_unid = Me.FracaoIdeal_unid
			End If
			If Not MyBase.IsColumnNull("NumObe_unid") Then
				objInfo.NumObe_unid = Me.NumObe_unid
			End If
			' ObjEspelhoTop_unid and ObjEspelhoLeft_unid are checked separately, so one can be
			' copied while the other stays unset.
			If Not MyBase.IsColumnNull("ObjEspelhoTop_unid") Then
				objInfo.ObjEspelhoTop_unid = Me.ObjEspelhoTop_unid
			End If
			If Not MyBase.IsColumnNull("ObjEspelhoLeft_unid") Then
				objInfo.ObjEspelhoLeft_unid = Me.ObjEspelhoLeft_unid
			End If
			If Not MyBase.IsColumnNull("PorcentComissao_unid") Then
				objInfo.PorcentComissao_unid = Me.PorcentComissao_unid
			End If
			If Not MyBase.IsColumnNull("CodTipProd_unid") Then
				objInfo.CodTipProd_unid = Me.CodTipProd_unid
			End If
			If Not MyBase.IsColumnNull("NumCategStatus_unid") Then
				objInfo.NumCategStatus_unid = Me.NumCategStatus_unid
			End If
			If Not MyBase.IsColumnNull("FracaoIdealDecimal_unid") Then
				objInfo.FracaoIdealDecimal_unid = Me.FracaoIdealDecimal_unid
			End If
			' Date columns follow the same rule: a null date leaves the property at the value a
			' new UnidadePerInfo gives it.
			If Not MyBase.IsColumnNull("DataEntregaChaves_unid") Then
				objInfo.DataEntregaChaves_unid = Me.DataEntregaChaves_unid
			End If
			If Not MyBase.IsColumnNull("DataReconhecimentoReceitaMapa_unid") Then
				objInfo.DataReconhecimentoReceitaMapa_unid = Me.DataReconhecimentoReceitaMapa_unid
			End If
			' Last column copied; a column added to UnidadePerInfo needs its own check-and-copy
			' here or GetInfoData returns it unset.
			If Not MyBase.IsColumnNull("UnidadeVendidaDacao_unid") Then
				objInfo.UnidadeVendidaDacao_unid = Me.UnidadeVendidaDacao_unid
			End If
		End If

		Return objInfo
	End Function
#Region " UnidadePerColumnNames nested class "
	''' <summary>
	''' ComVisible(False) keeps this nested class out of COM, while UnidadePerColumnNames below is
	''' exposed through ComClass; its Shared members suit .NET callers only.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		''' <summary>
		''' Each property calls CriaADODBAParameter again on every read instead of caching a
		''' parameter. Names carry the @ prefix followed by the column name, and fixed-size types
		''' such as SmallInt pass 0 as size.
		''' </summary>
		Public Shared ReadOnly Property Empresa_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_unid", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Prod_unid() As UAUADODB.Parameter
			Get
				' Prod_unid and NumPer_unid are Int while Empresa_unid is SmallInt, so the three
				' key parameters are not typed alike.
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_unid", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumPer_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPer_unid", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_unid() As UAUADODB.Parameter
			Get
				' VarChar length 5, the same as Codigo_Unid below.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_unid", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Qtde_unid() As UAUADODB.Parameter
			Get
				' Floating-point columns use the four-argument overload with
				' UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType. Most pass 18 and 6, while
				' FracaoIdeal_unid passes 18 and 15 and FracaoIdealDecimal_unid passes 18 and 17.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_unid", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Vendido_unid() As UAUADODB.Parameter
			Get
				' Vendido_unid is TinyInt, unlike UnidadeVendidaDacao_unid, which is Bit.
				Return UAUADODBUtil.CriaADODBAParameter("@Vendido_unid", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Codigo_Unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Unid", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property PorcentPr_Unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentPr_Unid", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		''' <summary>
		''' C1_unid to C45_unid are all VarChar 175 and differ only in name.
		''' </summary>
		Public Shared ReadOnly Property C1_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C1_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C2_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C2_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C3_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C3_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C4_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C4_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C5_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C5_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C6_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C6_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C7_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C7_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C8_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C8_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C9_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C9_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C10_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C10_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C11_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C11_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C12_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C12_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C13_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C13_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C14_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C14_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C15_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C15_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C16_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C16_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C17_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C17_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C18_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C18_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C19_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C19_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C20_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C20_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C21_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C21_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C22_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C22_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C23_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C23_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C24_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C24_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C25_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C25_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C26_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C26_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C27_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C27_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C28_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C28_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C29_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C29_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C30_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C30_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C31_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C31_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C32_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C32_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C33_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C33_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C34_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C34_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C35_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C35_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C36_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C36_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C37_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C37_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C38_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C38_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C39_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C39_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C40_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C40_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C41_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C41_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C42_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C42_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C43_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C43_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C44_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C44_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property C45_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@C45_unid", System.Data.SqlDbType.VarChar, 175)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_unid() As UAUADODB.Parameter
			Get
				' Anexos_unid is TinyInt, typed the same way as Vendido_unid.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_unid", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Identificador_unid() As UAUADODB.Parameter
			Get
				' Identificador_unid and CodTipProd_unid are both VarChar 30.
				Return UAUADODBUtil.CriaADODBAParameter("@Identificador_unid", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_unid() As UAUADODB.Parameter
			Get
				' UsrCad_unid is VarChar 8, the shortest text parameter besides the length-5 ones.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_unid", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_unid() As UAUADODB.Parameter
			Get
				' DateTime parameters pass 0 as size, like the other fixed-size types;
				' DataEntregaChaves_unid and DataReconhecimentoReceitaMapa_unid are built the same
				' way.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_unid", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValPreco_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValPreco_unid", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property FracaoIdeal_unid() As UAUADODB.Parameter
			Get
				' Trailing 15 here, not 6, so this parameter is not interchangeable with the other
				' adDouble ones.
				Return UAUADODBUtil.CriaADODBAParameter("@FracaoIdeal_unid", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property
		Public Shared ReadOnly Property NumObe_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumObe_unid", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObjEspelhoTop_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObjEspelhoTop_unid", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObjEspelhoLeft_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObjEspelhoLeft_unid", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcentComissao_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcentComissao_unid", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property CodTipProd_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTipProd_unid", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property NumCategStatus_unid() As UAUADODB.Parameter
			Get
				' NumCategStatus_unid, like NumObe_unid and the ObjEspelho parameters, is plain
				' Int with size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCategStatus_unid", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property FracaoIdealDecimal_unid() As UAUADODB.Parameter
			Get
				' Trailing 17, the largest of the adDouble parameters in this class.
				Return UAUADODBUtil.CriaADODBAParameter("@FracaoIdealDecimal_unid", UAUADODB.DataTypeEnum.adDouble, 18, 17)
			End Get
		End Property
		Public Shared ReadOnly Property DataEntregaChaves_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEntregaChaves_unid", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataReconhecimentoReceitaMapa_unid() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataReconhecimentoReceitaMapa_unid", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UnidadeVendidaDacao_unid() As UAUADODB.Parameter
			Get
				' The only Bit parameter in this class, with size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UnidadeVendidaDacao_unid", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		''' <summary>
		''' Columns of the tables joined with UnidadePer (ObraBlocoEtapa, UnidadeDetalhe), for the
		''' queries that read them back with the unit: the joined table's own parameters.
		''' </summary>
		Public Shared ReadOnly Property Cod_obe() As UAUADODB.Parameter
			Get
				' Returned from _ObraBlocoEtapa.Parameters, so its name, type and size are
				' whatever that class defines; nothing about it is set here.
				Return _ObraBlocoEtapa.Parameters.Cod_obe
			End Get
		End Property
		Public Shared ReadOnly Property TipoContrato_udt() As UAUADODB.Parameter
			Get
				' Every _udt property forwards to _UnidadeDetalhe.Parameters under the same name,
				' so a change there changes what these return.
				Return _UnidadeDetalhe.Parameters.TipoContrato_udt
			End Get
		End Property
		Public Shared ReadOnly Property ReterPrimAluguel_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.ReterPrimAluguel_udt
			End Get
		End Property
		Public Shared ReadOnly Property PorcTaxaAdm_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.PorcTaxaAdm_udt
			End Get
		End Property
		Public Shared ReadOnly Property QtdeParcPrimAluguel_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.QtdeParcPrimAluguel_udt
			End Get
		End Property
		Public Shared ReadOnly Property PorcPrimAluguel_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.PorcPrimAluguel_udt
			End Get
		End Property
		Public Shared ReadOnly Property TipoUnidShop_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.TipoUnidShop_udt
			End Get
		End Property
		Public Shared ReadOnly Property NumFatorLocal_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.NumFatorLocal_udt
			End Get
		End Property
		Public Shared ReadOnly Property NumLojaShop_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.NumLojaShop_udt
			End Get
		End Property
		Public Shared ReadOnly Property FrenteShop_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.FrenteShop_udt
			End Get
		End Property
		Public Shared ReadOnly Property LarguraShop_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.LarguraShop_udt
			End Get
		End Property
		Public Shared ReadOnly Property ProfundShop_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.ProfundShop_udt
			End Get
		End Property
		Public Shared ReadOnly Property AreaUtilConstruida_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.AreaUtilConstruida_udt
			End Get
		End Property
		Public Shared ReadOnly Property ValorM2_udt() As UAUADODB.Parameter
			Get
				Return _UnidadeDetalhe.Parameters.ValorM2_udt
			End Get
		End Property
	End Class

	<Microsoft.VisualBasic.ComClass()> _
	Partial Public Class UnidadePerColumnNames
		''' <summary>
		''' Instance properties, not Shared like those in Parameters, because the class is exposed
		''' to COM through ComClass and COM clients call members on an instance. Each returns its
		''' column name as a literal string.
		''' </summary>
		Public ReadOnly Property Empresa_unid() As String
			Get
				Return "Empresa_unid"
			End Get
		End Property
		Public ReadOnly Property Prod_unid() As String
			Get
				Return "Prod_unid"
			End Get
		End Property
		Public ReadOnly Property NumPer_unid() As String
			Get
				Return "NumPer_unid"
			End Get
		End Property
		Public ReadOnly Property Obra_unid() As String
			Get
				Return "Obra_unid"
			End Get
		End Property
		Public ReadOnly Property Qtde_unid() As String
			Get
				Return "Qtde_unid"
			End Get
		End Property
		Public ReadOnly Property Vendido_unid() As String
			Get
				Return "Vendido_unid"
			End Get
		End Property
		''' <summary>
		''' Codigo_Unid and PorcentPr_Unid keep the capital U, the same spelling GetInfoData passes
		''' to IsColumnNull.
		''' </summary>
		Public ReadOnly Property Codigo_Unid() As String
			Get
				Return "Codigo_Unid"
			End Get
		End Property
		Public ReadOnly Property PorcentPr_Unid() As String
			Get
				Return "PorcentPr_Unid"
			End Get
		End Property
		''' <summary>
		''' From C1_unid on, each property returns its own name in the same way; these are the
		''' strings GetInfoData checks with IsColumnNull.
		''' </summary>
		Public ReadOnly Property C1_unid() As String
			Get
				Return "C1_unid"
			End Get
		End Property
		Public ReadOnly Property C2_unid() As String
			Get
				Return "C2_unid"
			End Get
		End Property
		Public ReadOnly Property C3_unid() As String
			Get
				Return "C3_unid"
			End Get
		End Property
		Public ReadOnly Property C4_unid() As String
			Get
				Return "C4_unid"
			End Get
		End Property
		Public ReadOnly Property C5_unid() As String
			Get
				Return "C5_unid"
			End Get
		End Property
		Public ReadOnly Property C6_unid() As String
			Get
				Return "C6_unid"
			End Get
		End Property
		Public ReadOnly Property C7_unid() As String
			Get
				Return "C7_unid"
			End Get
		End Property
		Public ReadOnly Property C8_unid() As String
			Get
				Return "C8_unid"
			End Get
		End Property
		Public ReadOnly Property C9_unid() As String
			Get
				Return "C9_unid"
			End Get
		End Property
		Public ReadOnly Property C10_unid() As String
			Get
				Return "C10_unid"
			End Get
		End Property
		Public ReadOnly Property C11_unid() As String
			Get
				Return "C11_unid"
			End Get
		End Property
		Public ReadOnly Property C12_unid() As String
			Get
				Return "C12_unid"
			End Get
		End Property
		Public ReadOnly Property C13_unid() As String
			Get
				Return "C13_unid"
			End Get
		End Property
		Public ReadOnly Property C14_unid() As String
			Get
				Return "C14_unid"
			End Get
		End Property
		Public ReadOnly Property C15_unid() As String
			Get
				Return "C15_unid"
			End Get
		End Property
	End Class

#End Region

End Class
