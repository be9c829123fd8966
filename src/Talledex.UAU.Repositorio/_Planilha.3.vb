' Copies planilha rows between a PlanilhaInfo object and the current row of this entity's cached
' recordset, and passes every insert, alter and delete through validation before handing it to the
' SqlClientEntity base. AddNew works inward: it reuses a cached row with the same key when one
' exists, otherwise appends one, then writes the fields. GetInfoData works outward, reading the
' current row into a new object. Delete calls the base delete first and then removes the matching
' cached row, saving and restoring the cursor and filter around the lookup. The nested Parameters
' class builds one ADO parameter per column, and PlanilhaColumnNames returns the column-name
' strings used in the null checks.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Planilha
	Inherits SqlClientEntity

	''' <summary>
	''' Updates the cached row in place when one with the same five key fields is already loaded,
	''' and appends a row otherwise. Example: with 3 rows loaded and row 2 matching the key, the
	''' cursor lands on row 2 and its columns are overwritten, so no duplicate appears.
	''' </summary>
	Public Overloads Sub AddNew(objPlanilhaInfo As PlanilhaInfo)

		Try

			' Validation runs before anything else, so a rejected object throws before the cursor
			' moves or a row is appended.
			Me.ValidaDados(objPlanilhaInfo)

			' With no rows loaded, the key lookup is skipped and a row is appended straight away.
			If RowCount <> 0 Then
				FindByPrimaryKey(objPlanilhaInfo)

				' EOF after FindByPrimaryKey means no loaded row matched the key, so a new row is
				' appended; a match leaves the cursor on that row for the assignments below.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The five key columns are copied without a null check; they are the same values
			' FindByPrimaryKey searched with, so a reused row keeps its key.
			Me.Empresa_pla = objPlanilhaInfo.Empresa_pla
			Me.Obra_pla = objPlanilhaInfo.Obra_pla
			Me.NumOrca_pla = objPlanilhaInfo.NumOrca_pla
			Me.Serv_pla = objPlanilhaInfo.Serv_pla
			Me.Item_pla = objPlanilhaInfo.Item_pla

			' A null source column explicitly nulls the target instead of being skipped. This
			' matters when an existing row is reused: skipping would leave its old value behind,
			' mixed with the new data.
			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Descr_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Descr_pla)
			Else
				Me.Descr_pla = objPlanilhaInfo.Descr_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Unid_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Unid_pla)
			Else
				Me.Unid_pla = objPlanilhaInfo.Unid_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Prodeq_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Prodeq_pla)
			Else
				Me.Prodeq_pla = objPlanilhaInfo.Prodeq_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Custo_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Custo_pla)
			Else
				Me.Custo_pla = objPlanilhaInfo.Custo_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Qdade_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Qdade_pla)
			Else
				Me.Qdade_pla = objPlanilhaInfo.Qdade_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Dini_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Dini_pla)
			Else
				Me.Dini_pla = objPlanilhaInfo.Dini_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Dfim_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Dfim_pla)
			Else
				Me.Dfim_pla = objPlanilhaInfo.Dfim_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.BDI_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.BDI_pla)
			Else
				Me.BDI_pla = objPlanilhaInfo.BDI_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoPorcent_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoPorcent_pla)
			Else
				Me.CustoPorcent_pla = objPlanilhaInfo.CustoPorcent_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitMao_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitMao_pla)
			Else
				Me.CustoUnitMao_pla = objPlanilhaInfo.CustoUnitMao_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitEquip_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitEquip_pla)
			Else
				Me.CustoUnitEquip_pla = objPlanilhaInfo.CustoUnitEquip_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitMat_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitMat_pla)
			Else
				Me.CustoUnitMat_pla = objPlanilhaInfo.CustoUnitMat_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitServ_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitServ_pla)
			Else
				Me.CustoUnitServ_pla = objPlanilhaInfo.CustoUnitServ_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoUnit_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoUnit_pla)
			Else
				Me.CustoUnit_pla = objPlanilhaInfo.CustoUnit_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoTot_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoTot_pla)
			Else
				Me.CustoTot_pla = objPlanilhaInfo.CustoTot_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitTrans_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CustoUnitTrans_pla)
			Else
				Me.CustoUnitTrans_pla = objPlanilhaInfo.CustoUnitTrans_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CivilPes_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CivilPes_pla)
			Else
				Me.CivilPes_pla = objPlanilhaInfo.CivilPes_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Anexos_Pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Anexos_Pla)
			Else
				Me.Anexos_Pla = objPlanilhaInfo.Anexos_Pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.DescrDetalhe_Pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.DescrDetalhe_Pla)
			Else
				Me.DescrDetalhe_Pla = objPlanilhaInfo.DescrDetalhe_Pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CodCateg_Pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CodCateg_Pla)
			Else
				Me.CodCateg_Pla = objPlanilhaInfo.CodCateg_Pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.ItemQtdeUnid_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.ItemQtdeUnid_pla)
			Else
				Me.ItemQtdeUnid_pla = objPlanilhaInfo.ItemQtdeUnid_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.ItemPai_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.ItemPai_pla)
			Else
				Me.ItemPai_pla = objPlanilhaInfo.ItemPai_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Agrupador_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Agrupador_pla)
			Else
				Me.Agrupador_pla = objPlanilhaInfo.Agrupador_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Totalizador_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Totalizador_pla)
			Else
				Me.Totalizador_pla = objPlanilhaInfo.Totalizador_pla
			End If

			' Integrado_pla is copied without a null check, like the key columns. GetInfoData also
			' reads it without one.
			Me.Integrado_pla = objPlanilhaInfo.Integrado_pla

			' Num_pla is not among the columns written by AddNew, though GetInfoData reads it back
			' from the row.
			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.CodExternoInteg_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.CodExternoInteg_pla)
			Else
				Me.CodExternoInteg_pla = objPlanilhaInfo.CodExternoInteg_pla
			End If

			If objPlanilhaInfo.IsColumnNull(objPlanilhaInfo.ColumnNames.Predecessoras_pla) Then
				Me.SetColumnNull(objPlanilhaInfo.ColumnNames.Predecessoras_pla)
			Else
				Me.Predecessoras_pla = objPlanilhaInfo.Predecessoras_pla
			End If

		Catch ex As Exception
			' Throw with no argument rethrows the same exception with its stack trace intact.
			' Every Try block in this file does only this, so callers receive the original
			' exception.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, hands the object to the base Insert, then returns Num_pla as it stands on the
	''' object afterwards. Whatever the base call writes into Num_pla is what the caller gets back.
	''' The cached recordset is not touched here.
	''' </summary>
	Public Overloads Function Insert(objPlanilhaInfo As PlanilhaInfo) As Integer

		Try
			Me.ValidaDados(objPlanilhaInfo)

			MyBase.Insert(objPlanilhaInfo)

			Return objPlanilhaInfo.Num_pla

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates and delegates to the base Alter. Unlike AddNew, it neither searches nor edits the
	''' cached row.
	''' </summary>
	Public Overloads Sub Alter(objPlanilhaInfo As PlanilhaInfo)

		Try
			Me.ValidaDados(objPlanilhaInfo)

			MyBase.Alter(objPlanilhaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the five loose key values in a key-only PlanilhaInfo and forwards it to the object
	''' overload. That overload runs ValidaDELETE again, so validation happens twice on this path.
	''' </summary>
	Public Overloads Sub Delete(Empresa_pla As Int16, Item_pla As String, NumOrca_pla As Int32, Obra_pla As String, Serv_pla As String)

		Try
			Me.ValidaDELETE(Empresa_pla, Item_pla, NumOrca_pla, Obra_pla, Serv_pla)

			Dim objPlanilhaInfoDELETE As New PlanilhaInfo
			objPlanilhaInfoDELETE.Empresa_pla = Empresa_pla
			objPlanilhaInfoDELETE.Item_pla = Item_pla
			objPlanilhaInfoDELETE.NumOrca_pla = NumOrca_pla
			objPlanilhaInfoDELETE.Obra_pla = Obra_pla
			objPlanilhaInfoDELETE.Serv_pla = Serv_pla

			' Overload resolution picks Delete(PlanilhaInfo), which does the base delete and the
			' cache cleanup.
			Me.Delete(objPlanilhaInfoDELETE)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(objPlanilhaInfo As PlanilhaInfo)
		Dim u As New Planilha

		Try
			' Validation uses only the five key fields; the other fields on the object are ignored
			' here.
			Me.ValidaDELETE(objPlanilhaInfo.Empresa_pla, objPlanilhaInfo.Item_pla, objPlanilhaInfo.NumOrca_pla, objPlanilhaInfo.Obra_pla, objPlanilhaInfo.Serv_pla)

			' The base delete runs first, so the cache below is changed only if it returned
			' without throwing.
			MyBase.Delete(objPlanilhaInfo)

			' The cached copy is cleaned up only when rows are loaded; with an empty set, only the
			' base delete happens.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor and may change the view. The position and
				' filter are saved here and restored below, so the caller's view of the recordset
				' survives the delete.
				ArmazenarPosicaoEFiltro()

				' A fresh key-only object is built for the lookup, so only the five key values
				' take part in the search.
				Dim objPlanilhaInfoEx As New PlanilhaInfo
				objPlanilhaInfoEx.Empresa_pla = objPlanilhaInfo.Empresa_pla
				objPlanilhaInfoEx.Item_pla = objPlanilhaInfo.Item_pla
				objPlanilhaInfoEx.NumOrca_pla = objPlanilhaInfo.NumOrca_pla
				objPlanilhaInfoEx.Obra_pla = objPlanilhaInfo.Obra_pla
				objPlanilhaInfoEx.Serv_pla = objPlanilhaInfo.Serv_pla

				Me.FindByPrimaryKey(objPlanilhaInfoEx)

				' No matching row means nothing cached is removed. This is not an error, since the
				' row may never have been loaded.
				If Me.DefaultView.EOF = False Then
					' The view row is deleted and AcceptChanges follows immediately, so the
					' removal is not left pending beside other edits.
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If

				' Runs whether or not a row was found, bringing back the position and filter saved
				' before the lookup.
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new detached PlanilhaInfo. The condition fails when EOF
	''' or BOF is true, which in ADO means no current row; the object is then returned with its
	''' defaults. Null columns are skipped, so the matching fields keep their defaults.
	''' </summary>
	Public Function GetInfoData() As PlanilhaInfo
		Dim objPlanilhaInfo As New PlanilhaInfo

		If Me.DefaultView.EOF = False And Me.DefaultView.BOF = False Then

			objPlanilhaInfo.Empresa_pla = Me.Empresa_pla
			objPlanilhaInfo.Obra_pla = Me.Obra_pla
			objPlanilhaInfo.NumOrca_pla = Me.NumOrca_pla
			objPlanilhaInfo.Serv_pla = Me.Serv_pla
			objPlanilhaInfo.Item_pla = Me.Item_pla

			' A null column leaves the result's field unset.
			If Not Me.IsColumnNull("Descr_pla") Then
				objPlanilhaInfo.Descr_pla = Me.Descr_pla
			End If

			If Not Me.IsColumnNull("Unid_pla") Then
				objPlanilhaInfo.Unid_pla = Me.Unid_pla
			End If

			If Not Me.IsColumnNull("Prodeq_pla") Then
				objPlanilhaInfo.Prodeq_pla = Me.Prodeq_pla
			End If

			If Not Me.IsColumnNull("Custo_pla") Then
				objPlanilhaInfo.Custo_pla = Me.Custo_pla
			End If

			If Not Me.IsColumnNull("Qdade_pla") Then
				objPlanilhaInfo.Qdade_pla = Me.Qdade_pla
			End If

			If Not Me.IsColumnNull("Dini_pla") Then
				objPlanilhaInfo.Dini_pla = Me.Dini_pla
			End If

			If Not Me.IsColumnNull("Dfim_pla") Then
				objPlanilhaInfo.Dfim_pla = Me.Dfim_pla
			End If

			If Not Me.IsColumnNull("BDI_pla") Then
				objPlanilhaInfo.BDI_pla = Me.BDI_pla
			End If

			If Not Me.IsColumnNull("CustoPorcent_pla") Then
				objPlanilhaInfo.CustoPorcent_pla = Me.CustoPorcent_pla
			End If

			If Not Me.IsColumnNull("CustoUnitMao_pla") Then
				objPlanilhaInfo.CustoUnitMao_pla = Me.CustoUnitMao_pla
			End If

			If Not Me.IsColumnNull("CustoUnitEquip_pla") Then
				objPlanilhaInfo.CustoUnitEquip_pla = Me.CustoUnitEquip_pla
			End If

			If Not Me.IsColumnNull("CustoUnitMat_pla") Then
				objPlanilhaInfo.CustoUnitMat_pla = Me.CustoUnitMat_pla
			End If

			If Not Me.IsColumnNull("CustoUnitServ_pla") Then
				objPlanilhaInfo.CustoUnitServ_pla = Me.CustoUnitServ_pla
			End If

			If Not Me.IsColumnNull("CustoUnit_pla") Then
				objPlanilhaInfo.CustoUnit_pla = Me.CustoUnit_pla
			End If

			If Not Me.IsColumnNull("CustoTot_pla") Then
				objPlanilhaInfo.CustoTot_pla = Me.CustoTot_pla
			End If

			If Not Me.IsColumnNull("CustoUnitTrans_pla") Then
				objPlanilhaInfo.CustoUnitTrans_pla = Me.CustoUnitTrans_pla
			End If

			If Not Me.IsColumnNull("CivilPes_pla") Then
				objPlanilhaInfo.CivilPes_pla = Me.CivilPes_pla
			End If

			If Not Me.IsColumnNull("Anexos_Pla") Then
				objPlanilhaInfo.Anexos_Pla = Me.Anexos_Pla
			End If

			If Not Me.IsColumnNull("DescrDetalhe_Pla") Then
				objPlanilhaInfo.DescrDetalhe_Pla = Me.DescrDetalhe_Pla
			End If

			If Not Me.IsColumnNull("CodCateg_Pla") Then
				objPlanilhaInfo.CodCateg_Pla = Me.CodCateg_Pla
			End If

			If Not Me.IsColumnNull("ItemQtdeUnid_pla") Then
				objPlanilhaInfo.ItemQtdeUnid_pla = Me.ItemQtdeUnid_pla
			End If

			If Not Me.IsColumnNull("ItemPai_pla") Then
				objPlanilhaInfo.ItemPai_pla = Me.ItemPai_pla
			End If

			If Not Me.IsColumnNull("Agrupador_pla") Then
				objPlanilhaInfo.Agrupador_pla = Me.Agrupador_pla
			End If

			If Not Me.IsColumnNull("Totalizador_pla") Then
				objPlanilhaInfo.Totalizador_pla = Me.Totalizador_pla
			End If

			' Integrado_pla and Num_pla are read without a null check, unlike the optional columns
			' around them.
			objPlanilhaInfo.Integrado_pla = Me.Integrado_pla

			If Not Me.IsColumnNull("CodExternoInteg_pla") Then
				objPlanilhaInfo.CodExternoInteg_pla = Me.CodExternoInteg_pla
			End If

			' Num_pla is read back here even though AddNew never writes it, so the object returned
			' carries the row's stored number.
			objPlanilhaInfo.Num_pla = Me.Num_pla

			If Not Me.IsColumnNull("Predecessoras_pla") Then
				objPlanilhaInfo.Predecessoras_pla = Me.Predecessoras_pla
			End If

		End If

		Return objPlanilhaInfo

	End Function

	''' <summary>
	''' Each property getter calls CriaADODBAParameter anew, and nothing is cached in this class.
	''' Names carry the @ prefix. For VarChar columns the third argument is the length, such as 5
	''' for Obra_pla and 50 for Item_pla, while fixed-size types pass 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pla",
					 SqlDbType.SmallInt,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_pla",
					 SqlDbType.VarChar,
					 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumOrca_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_pla",
					 SqlDbType.Int,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property Serv_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Serv_pla",
					 SqlDbType.VarChar,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property Item_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_pla",
					 SqlDbType.VarChar,
					 50)
			End Get
		End Property

		''' <summary>
		''' Descr_pla is sized at 255, the same as Predecessoras_pla; DescrDetalhe_Pla is the
		''' longest text column, at 600.
		''' </summary>
		Public Shared ReadOnly Property Descr_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_pla",
					 SqlDbType.VarChar,
					 255)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_pla",
					 SqlDbType.VarChar,
					 5)
			End Get
		End Property

		''' <summary>
		''' This uses the four-argument overload with an ADO DataTypeEnum in place of a SqlDbType,
		''' passing 18 and 6 as the two trailing numbers; Qdade_pla uses the same pair.
		''' </summary>
		Public Shared ReadOnly Property Prodeq_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prodeq_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 18,
					 6)
			End Get
		End Property

		''' <summary>
		''' Custo_pla is a VarChar of length 1, not a numeric type like the cost columns that follow
		''' it.
		''' </summary>
		Public Shared ReadOnly Property Custo_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Custo_pla",
					 SqlDbType.VarChar,
					 1)
			End Get
		End Property

		Public Shared ReadOnly Property Qdade_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Qdade_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 18,
					 6)
			End Get
		End Property

		Public Shared ReadOnly Property Dini_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dini_pla",
					 SqlDbType.DateTime,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property Dfim_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dfim_pla",
					 SqlDbType.DateTime,
					 0)
			End Get
		End Property

		''' <summary>
		''' BDI_pla and the cost columns through CustoUnitTrans_pla, plus Totalizador_pla, all use
		''' adDouble with the trailing pair 22 and 10, a wider pair than Prodeq_pla and Qdade_pla.
		''' </summary>
		Public Shared ReadOnly Property BDI_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@BDI_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoPorcent_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoPorcent_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoUnitMao_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitMao_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoUnitEquip_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitEquip_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoUnitMat_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitMat_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoUnitServ_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitServ_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoUnit_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoUnit_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoTot_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoTot_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property CustoUnitTrans_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CustoUnitTrans_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		''' <summary>
		''' CivilPes_pla and Anexos_Pla are TinyInt, so any value assigned to them must fit that
		''' type's range when sent.
		''' </summary>
		Public Shared ReadOnly Property CivilPes_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CivilPes_pla",
					 SqlDbType.TinyInt,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Pla",
					 SqlDbType.TinyInt,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescrDetalhe_Pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescrDetalhe_Pla",
					 SqlDbType.VarChar,
					 600)
			End Get
		End Property

		Public Shared ReadOnly Property CodCateg_Pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCateg_Pla",
					 SqlDbType.VarChar,
					 30)
			End Get
		End Property

		''' <summary>
		''' ItemQtdeUnid_pla, Agrupador_pla and Integrado_pla are the Bit parameters.
		''' </summary>
		Public Shared ReadOnly Property ItemQtdeUnid_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemQtdeUnid_pla",
					 SqlDbType.Bit,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property ItemPai_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPai_pla",
					 SqlDbType.VarChar,
					 50)
			End Get
		End Property

		Public Shared ReadOnly Property Agrupador_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Agrupador_pla",
					 SqlDbType.Bit,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property Totalizador_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Totalizador_pla",
					 UAUADODB.DataTypeEnum.adDouble,
					 22,
					 10)
			End Get
		End Property

		Public Shared ReadOnly Property Integrado_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Integrado_pla",
					 SqlDbType.Bit,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodExternoInteg_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodExternoInteg_pla",
					 SqlDbType.VarChar,
					 20)
			End Get
		End Property

		''' <summary>
		''' Num_pla has a parameter here even though AddNew never writes that column into a row.
		''' </summary>
		Public Shared ReadOnly Property Num_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_pla",
					 SqlDbType.Int,
					 0)
			End Get
		End Property

		Public Shared ReadOnly Property Predecessoras_pla As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Predecessoras_pla",
					 SqlDbType.VarChar,
					 255)
			End Get
		End Property

	End Class

	<ComClass()>
	Partial Public Class PlanilhaColumnNames

		''' <summary>
		''' Each property returns its column name exactly as written, casing included. AddNew
		''' reaches same-named properties through objPlanilhaInfo.ColumnNames, while GetInfoData
		''' passes these names as string literals, so renaming a column means changing both places.
		''' </summary>
		Public ReadOnly Property Empresa_pla As String
			Get
				Return "Empresa_pla"
			End Get
		End Property

		Public ReadOnly Property Obra_pla As String
			Get
				Return "Obra_pla"
			End Get
		End Property

		Public ReadOnly Property NumOrca_pla As String
			Get
				Return "NumOrca_pla"
			End Get
		End Property

		Public ReadOnly Property Serv_pla As String
			Get
				Return "Serv_pla"
			End Get
		End Property

		Public ReadOnly Property Item_pla As String
			Get
				Return "Item_pla"
			End Get
		End Property

		Public ReadOnly Property Descr_pla As String
			Get
				Return "Descr_pla"
			End Get
		End Property

		Public ReadOnly Property Unid_pla As String
			Get
				Return "Unid_pla"
			End Get
		End Property

		Public ReadOnly Property Prodeq_pla As String
			Get
				Return "Prodeq_pla"
			End Get
		End Property

		Public ReadOnly Property Custo_pla As String
			Get
				Return "Custo_pla"
			End Get
		End Property

		Public ReadOnly Property Qdade_pla As String
			Get
				Return "Qdade_pla"
			End Get
		End Property

		Public ReadOnly Property Dini_pla As String
			Get
				Return "Dini_pla"
			End Get
		End Property

		Public ReadOnly Property Dfim_pla As String
			Get
				Return "Dfim_pla"
			End Get
		End Property

		Public ReadOnly Property BDI_pla As String
			Get
				Return "BDI_pla"
			End Get
		End Property

		Public ReadOnly Property CustoPorcent_pla As String
			Get
				Return "CustoPorcent_pla"
			End Get
		End Property

		Public ReadOnly Property CustoUnitMao_pla As String
			Get
				Return "CustoUnitMao_pla"
			End Get
		End Property

		Public ReadOnly Property CustoUnitEquip_pla As String
			Get
				Return "CustoUnitEquip_pla"
			End Get
		End Property

		Public ReadOnly Property CustoUnitMat_pla As String
			Get
				Return "CustoUnitMat_pla"
			End Get
		End Property

		Public ReadOnly Property CustoUnitServ_pla As String
			Get
				Return "CustoUnitServ_pla"
			End Get
		End Property

		Public ReadOnly Property CustoUnit_pla As String
			Get
				Return "CustoUnit_pla"
			End Get
		End Property

		Public ReadOnly Property CustoTot_pla As String
			Get
				Return "CustoTot_pla"
			End Get
		End Property

		Public ReadOnly Property CustoUnitTrans_pla As String
			Get
				Return "CustoUnitTrans_pla"
			End Get
		End Property

		Public ReadOnly Property CivilPes_pla As String
			Get
				Return "CivilPes_pla"
			End Get
		End Property

		''' <summary>
		''' Anexos_Pla, DescrDetalhe_Pla and CodCateg_Pla end in a capital P, and the literals in
		''' GetInfoData use the same casing.
		''' </summary>
		Public ReadOnly Property Anexos_Pla As String
			Get
				Return "Anexos_Pla"
			End Get
		End Property

		Public ReadOnly Property DescrDetalhe_Pla As String
			Get
				Return "DescrDetalhe_Pla"
			End Get
		End Property

		Public ReadOnly Property CodCateg_Pla As String
			Get
				Return "CodCateg_Pla"
			End Get
		End Property

		Public ReadOnly Property ItemQtdeUnid_pla As String
			Get
				Return "ItemQtdeUnid_pla"
			End Get
		End Property

		Public ReadOnly Property ItemPai_pla As String
			Get
				Return "ItemPai_pla"
			End Get
		End Property

		Public ReadOnly Property Agrupador_pla As String
			Get
				Return "Agrupador_pla"
			End Get
		End Property

		Public ReadOnly Property Totalizador_pla As String
			Get
				Return "Totalizador_pla"
			End Get
		End Property

		Public ReadOnly Property Integrado_pla As String
			Get
				Return "Integrado_pla"
			End Get
		End Property

		Public ReadOnly Property CodExternoInteg_pla As String
			Get
				Return "CodExternoInteg_pla"
			End Get
		End Property

		Public ReadOnly Property Num_pla As String
			Get
				Return "Num_pla"
			End Get
		End Property

		''' <summary>
		''' Predecessoras_pla is optional and may be null, matching the null-checked copies in
		''' AddNew and GetInfoData.
		''' </summary>
		Public ReadOnly Property Predecessoras_pla As String
			Get
				Return "Predecessoras_pla"
			End Get
		End Property

	End Class

End Class
