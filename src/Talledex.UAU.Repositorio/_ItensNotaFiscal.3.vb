' Copies one invoice-item row between an ItensNotaFiscalInfo object and the current row of this
' entity. It also exposes parameter factories and column-name strings for the same set of columns.
' Insert, Alter and both Delete overloads run ValidaDados or ValidaDELETE and then hand the info
' object to the base class. AddNew instead positions on a matching loaded row, or appends one, and
' copies every field into it, while GetInfoData copies the current row back out. Nullable columns
' go through IsColumnNull and SetColumnNull in both directions, so a null is kept as a null rather
' than becoming a default value.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscal
	Inherits SqlClientEntity

	''' <summary>
	''' ComVisible(False) hides this nested factory class from COM clients, while
	''' ItensNotaFiscalColumnNames below is marked ComClass and stays exposed.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		''' <summary>
		''' Every property in this class calls the factory again on each read and names the
		''' parameter after its column with an @ prefix. Integer types pass a size of 0, and text
		''' types pass the column's character width.
		''' </summary>
		Public Shared ReadOnly Property EmpresaNf_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNf_inf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_inf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_inf As Parameter
			Get
				' The size argument 5 is the declared width of this text parameter, so callers
				' should not put longer unit strings into it.
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_inf", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_inf As Parameter
			Get
				' Decimal amounts use the ADO adDouble type through the four-argument overload,
				' with 18 and 6 as the trailing numbers. Most value and base fields below repeat
				' the same pair.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_inf As Parameter
			Get
				' Desc_inf is declared with a size of 1, so this parameter carries a single
				' character.
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_inf", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property NumNf_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNf_inf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumServ_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumServ_inf", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property DescrServ_inf As Parameter
			Get
				' DescrServ_inf is the widest text parameter here, at 1000 characters, while
				' NumServ_inf above is limited to 10.
				Return UAUADODBUtil.CriaADODBAParameter("@DescrServ_inf", SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property ValTotServ_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotServ_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property CalcImposto_inf As Parameter
			Get
				' CalcImposto_inf is the only TinyInt parameter in this class; the other integer
				' parameters use SmallInt or Int.
				Return UAUADODBUtil.CriaADODBAParameter("@CalcImposto_inf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CFOP_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CFOP_inf", SqlDbType.VarChar, 7)
			End Get
		End Property

		Public Shared ReadOnly Property ValUnit_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValUnit_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_inf", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property NumSTPis_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSTPis_inf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSTCofins_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSTCofins_inf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValBasePisDebito_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBasePisDebito_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcPisDebito_inf As Parameter
			Get
				' The PIS rate uses 15 as its last argument instead of 6, which gives it more
				' decimal places than the amounts. PorcCofinsDebito_inf repeats this, but
				' PorcISS_inf and PorcISSRetido_inf keep 6.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcPisDebito_inf", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property ValPisDebito_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValPisDebito_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCofinsDebito_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCofinsDebito_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcCofinsDebito_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcCofinsDebito_inf", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property ValCofinsDebito_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCofinsDebito_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property STPis_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@STPis_inf", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property STCofins_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@STCofins_inf", SqlDbType.VarChar, 3)
			End Get
		End Property

		Public Shared ReadOnly Property ValDesconto_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDesconto_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValBaseCalculoISS_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoISS_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcISS_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcISS_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValISS_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValISS_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcISSRetido_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcISSRetido_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValISSRetido_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValISSRetido_inf", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property NumApi_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumApi_inf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMscPlc_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMscPlc_inf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AnoPlc_inf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AnoPlc_inf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContaPlc_inf As Parameter
			Get
				' ContaPlc_inf takes up to 25 characters, while AnoPlc_inf and NumMscPlc_inf next
				' to it are SmallInt values.
				Return UAUADODBUtil.CriaADODBAParameter("@ContaPlc_inf", SqlDbType.VarChar, 25)
			End Get
		End Property

	End Class

	''' <summary>
	''' Adiciona ou atualiza um objeto <see cref="ItensNotaFiscalInfo" /> na tabela ItensNotaFiscal.
	''' </summary>
	''' <param name="objItensNotaFiscalInfo"></param>
	Public Overloads Sub AddNew(ByVal objItensNotaFiscalInfo As ItensNotaFiscalInfo)
		' Throw without an argument rethrows the same exception with its original stack trace.
		' This block adds no handling of its own, and the same pattern repeats in every method
		' below.
		Try
			' -------------------------------------------------------------------------
			'  Validação
			' -------------------------------------------------------------------------
			Call ValidaDados(objItensNotaFiscalInfo)
			' When no rows are loaded, the key search is skipped and a row is always appended,
			' because there is nothing to match against.
			If RowCount <> 0 Then
				' -------------------------------------------------------------------------
				'  Chaves primárias da tabela (se houver)
				' -------------------------------------------------------------------------
				Call FindByPrimaryKey(objItensNotaFiscalInfo)
				' -------------------------------------------------------------------------
				'  Sim, já existe: será feita uma atualização de dados
				' -------------------------------------------------------------------------
				If DefaultView.EOF Then
					' FindByPrimaryKey leaves EOF true when no loaded row matches, so a new row is
					' appended only in that case. When a match is found, the cursor stays on it
					' and the assignments below overwrite that existing row instead of adding a
					' duplicate.
					MyBase.AddNew()
				End If
			Else
				' Empty loaded set: the row is appended straight away, with no lookup.
				MyBase.AddNew()
			End If
			' -------------------------------------------------------------------------
			'  Insert para campos NOT NULL
			' -------------------------------------------------------------------------
			EmpresaNf_inf = objItensNotaFiscalInfo.EmpresaNf_inf
			' Num_inf, like EmpresaNf_inf above and NumNf_inf further down, is copied with no null
			' branch. These are the key fields that both Delete overloads use to find the row.
			Num_inf = objItensNotaFiscalInfo.Num_inf
			' -------------------------------------------------------------------------
			'  Insert para campos que aceitam nulo
			' -------------------------------------------------------------------------
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.Unid_inf) Then
				' A null on the info object becomes an explicit null on the row. On the update
				' path, this also clears whatever value the existing row held before.
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.Unid_inf)
			Else
				Unid_inf = objItensNotaFiscalInfo.Unid_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.Qtde_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.Qtde_inf)
			Else
				Qtde_inf = objItensNotaFiscalInfo.Qtde_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.Desc_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.Desc_inf)
			Else
				Desc_inf = objItensNotaFiscalInfo.Desc_inf
			End If
			' NumNf_inf completes the three-part key and is copied unconditionally, even though it
			' sits among the nullable fields.
			NumNf_inf = objItensNotaFiscalInfo.NumNf_inf
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.NumServ_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.NumServ_inf)
			Else
				NumServ_inf = objItensNotaFiscalInfo.NumServ_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.DescrServ_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.DescrServ_inf)
			Else
				DescrServ_inf = objItensNotaFiscalInfo.DescrServ_inf
			End If
			' ValTotServ_inf and CalcImposto_inf have no null branch, so they are always copied
			' with whatever value the info object holds.
			ValTotServ_inf = objItensNotaFiscalInfo.ValTotServ_inf
			CalcImposto_inf = objItensNotaFiscalInfo.CalcImposto_inf
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.CFOP_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.CFOP_inf)
			Else
				CFOP_inf = objItensNotaFiscalInfo.CFOP_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.ValUnit_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.ValUnit_inf)
			Else
				ValUnit_inf = objItensNotaFiscalInfo.ValUnit_inf
			End If
			' Tipo_inf is also copied unconditionally. It is the only text field in this method
			' without an IsColumnNull check.
			Tipo_inf = objItensNotaFiscalInfo.Tipo_inf
			' The numeric PIS and COFINS situation codes are nullable here, while their text
			' counterparts STPis_inf and STCofins_inf are handled the same way further down.
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.NumSTPis_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.NumSTPis_inf)
			Else
				NumSTPis_inf = objItensNotaFiscalInfo.NumSTPis_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.NumSTCofins_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.NumSTCofins_inf)
			Else
				NumSTCofins_inf = objItensNotaFiscalInfo.NumSTCofins_inf
			End If
			' The PIS and COFINS base, rate and value are copied as given. No arithmetic here
			' links them, so a stored value need not equal base times rate.
			ValBasePisDebito_inf = objItensNotaFiscalInfo.ValBasePisDebito_inf
			PorcPisDebito_inf = objItensNotaFiscalInfo.PorcPisDebito_inf
			ValPisDebito_inf = objItensNotaFiscalInfo.ValPisDebito_inf
			ValBaseCofinsDebito_inf = objItensNotaFiscalInfo.ValBaseCofinsDebito_inf
			PorcCofinsDebito_inf = objItensNotaFiscalInfo.PorcCofinsDebito_inf
			ValCofinsDebito_inf = objItensNotaFiscalInfo.ValCofinsDebito_inf
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.STPis_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.STPis_inf)
			Else
				STPis_inf = objItensNotaFiscalInfo.STPis_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.STCofins_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.STCofins_inf)
			Else
				STCofins_inf = objItensNotaFiscalInfo.STCofins_inf
			End If
			' The discount and the ISS base, rate, value and withheld figures follow the same
			' rule: they are copied unconditionally and not recomputed.
			ValDesconto_inf = objItensNotaFiscalInfo.ValDesconto_inf
			ValBaseCalculoISS_inf = objItensNotaFiscalInfo.ValBaseCalculoISS_inf
			PorcISS_inf = objItensNotaFiscalInfo.PorcISS_inf
			ValISS_inf = objItensNotaFiscalInfo.ValISS_inf
			PorcISSRetido_inf = objItensNotaFiscalInfo.PorcISSRetido_inf
			ValISSRetido_inf = objItensNotaFiscalInfo.ValISSRetido_inf
			' The remaining columns are all nullable and each gets its own null branch.
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.NumApi_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.NumApi_inf)
			Else
				NumApi_inf = objItensNotaFiscalInfo.NumApi_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.NumMscPlc_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.NumMscPlc_inf)
			Else
				NumMscPlc_inf = objItensNotaFiscalInfo.NumMscPlc_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.AnoPlc_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.AnoPlc_inf)
			Else
				AnoPlc_inf = objItensNotaFiscalInfo.AnoPlc_inf
			End If
			If objItensNotaFiscalInfo.IsColumnNull(objItensNotaFiscalInfo.ColumnNames.ContaPlc_inf) Then
				SetColumnNull(objItensNotaFiscalInfo.ColumnNames.ContaPlc_inf)
			Else
				ContaPlc_inf = objItensNotaFiscalInfo.ContaPlc_inf
			End If
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Adiciona um objeto <see cref="ItensNotaFiscalInfo" /> na tabela ItensNotaFiscal.
	''' </summary>
	''' <param name="objItensNotaFiscalInfo"></param>
	Public Sub Insert(ByVal objItensNotaFiscalInfo As ItensNotaFiscalInfo)
		' Unlike AddNew, Insert never touches the loaded rows itself. After ValidaDados, it passes
		' the whole object, converted to the base Info type, to the base class.
		Try
			' -------------------------------------------------------------------------
			'  Validação
			' -------------------------------------------------------------------------
			Call ValidaDados(objItensNotaFiscalInfo)
			' -------------------------------------------------------------------------
			'  Insert
			' -------------------------------------------------------------------------
			MyBase.Insert(CType(objItensNotaFiscalInfo, Info))
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	'''Altera um objeto <see cref="ItensNotaFiscalInfo" /> na tabela ItensNotaFiscal.
	''' </summary>
	''' <param name="objItensNotaFiscalInfo"></param>
	Public Sub Alter(ByVal objItensNotaFiscalInfo As ItensNotaFiscalInfo)
		' Same shape as Insert. If ValidaDados throws, MyBase.Alter is never reached, so a
		' validation failure changes nothing through this method.
		Try
			' -------------------------------------------------------------------------
			'  Validação
			' -------------------------------------------------------------------------
			Call ValidaDados(objItensNotaFiscalInfo)
			' -------------------------------------------------------------------------
			'  Alter
			' -------------------------------------------------------------------------
			MyBase.Alter(CType(objItensNotaFiscalInfo, Info))
		Catch ex As System.Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Deleta um objeto <see cref="ItensNotaFiscalInfo" /> da tabela ItensNotaFiscal.
	''' </summary>
	''' <param name="EmpresaNf_inf">Chave Primária.</param>
	''' <param name="NumNf_inf">Chave Primária.</param>
	''' <param name="Num_inf">Chave Primária.</param>
	Public Sub Delete(ByVal EmpresaNf_inf As Int16, ByVal NumNf_inf As Int32, ByVal Num_inf As Int16)
		' ValidaDELETE runs here, and it runs again inside the Delete(ItensNotaFiscalInfo)
		' overload that this method delegates to.
		Try
			' -------------------------------------------------------------------------
			'  Validação
			' -------------------------------------------------------------------------
			Call ValidaDELETE(EmpresaNf_inf, NumNf_inf, Num_inf)
			' Only the three key fields are set on this object. The overload reads just these keys
			' itself, although it also passes the whole object on to MyBase.Delete.
			Dim pkItensNotaFiscalInfo As New ItensNotaFiscalInfo()
			pkItensNotaFiscalInfo.EmpresaNf_inf = EmpresaNf_inf
			pkItensNotaFiscalInfo.Num_inf = Num_inf
			pkItensNotaFiscalInfo.NumNf_inf = NumNf_inf
			' -------------------------------------------------------------------------
			'  Deleteo
			' -------------------------------------------------------------------------
			Delete(pkItensNotaFiscalInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deleta um objeto <see cref="ItensNotaFiscalInfo" /> da tabela ItensNotaFiscal usando as chaves primárias do objeto passado como parâmetro.
	''' </summary>
	''' <param name="objItensNotaFiscalInfo"></param>
	Public Sub Delete(ByVal objItensNotaFiscalInfo As ItensNotaFiscalInfo)
		Dim objItensNotaFiscal As New ItensNotaFiscal
		' MyBase.Delete is called before the loaded rows are touched. If it throws, the cursor,
		' filter and loaded rows stay exactly as they were.
		Try
			' -------------------------------------------------------------------------
			'  Validação
			' -------------------------------------------------------------------------
			Call ValidaDELETE(objItensNotaFiscalInfo.EmpresaNf_inf, objItensNotaFiscalInfo.NumNf_inf, objItensNotaFiscalInfo.Num_inf)
			' -------------------------------------------------------------------------
			'  Delete
			' -------------------------------------------------------------------------
			MyBase.Delete(CType(objItensNotaFiscalInfo, Info))
			' -------------------------------------------------------------------------
			'  Delete dados
			' -------------------------------------------------------------------------
			If RowCount <> 0 Then
				' -------------------------------------------------------------------------
				'  Salva a posição do cursor, filtro, a sort e a filter
				' -------------------------------------------------------------------------
				Call ArmazenarPosicaoEFiltro()
				' -------------------------------------------------------------------------
				'  Chaves primárias da tabela (se houver)
				' -------------------------------------------------------------------------
				Dim pkItensNotaFiscalInfo As New ItensNotaFiscalInfo()
				' A fresh key-only object is searched with, rather than the caller's object, so
				' only the three key fields carry values into FindByPrimaryKey.
				pkItensNotaFiscalInfo.EmpresaNf_inf = objItensNotaFiscalInfo.EmpresaNf_inf
				pkItensNotaFiscalInfo.Num_inf = objItensNotaFiscalInfo.Num_inf
				pkItensNotaFiscalInfo.NumNf_inf = objItensNotaFiscalInfo.NumNf_inf
				' This search repositions the cursor, which is why ArmazenarPosicaoEFiltro runs
				' before it and RestaurarPosicaoFiltro runs after the removal. That order leaves
				' the caller's view where it was.
				FindByPrimaryKey(pkItensNotaFiscalInfo)
				' -------------------------------------------------------------------------
				'  Sim, já existe: será feito um delete de dados
				' -------------------------------------------------------------------------
				If Not DefaultView.EOF Then
					' A row is removed only when a loaded row matches. If the key is not among the
					' loaded rows, this step is skipped silently, and the base delete above still
					' stands.
					DefaultView.Delete()
					' AcceptChanges follows at once, so the local removal is not kept as a pending
					' change.
					AcceptChanges()
				End If
				' -------------------------------------------------------------------------
				'  Restaura a posição do cursor, filtro, a sort e a filter
				' -------------------------------------------------------------------------
				Call RestaurarPosicaoFiltro()
			End If
		Catch ex As System.Exception
			' Because the restore call sits inside the Try and before the Catch, an exception
			' during the search or removal skips RestaurarPosicaoFiltro.
			Throw
		End Try
	End Sub


	''' <summary>
	''' Carrega o registro na tabela do objeto ItensNotaFiscalInfo.
	''' </summary>
	Public Function GetInfoData() As ItensNotaFiscalInfo
		' Values are read from the current row of DefaultView, so the caller must position it
		' first, for example with FindByPrimaryKey. Nothing in this function moves the cursor.
		Dim pInfo As New ItensNotaFiscalInfo()
		' EOF or BOF is true when there is no current row. In that case the returned info
		' object is newly created with no field assigned.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			' Key fields are read without a null check, matching how AddNew writes them.
			pInfo.EmpresaNf_inf = EmpresaNf_inf
			pInfo.Num_inf = Num_inf
			' A null column leaves the matching info field unassigned, so the caller must
			' check the info's own null state rather than trust the default value.
			If Not IsColumnNull("Unid_inf") Then
				' The column names here are string literals rather than ItensNotaFiscalColumnNames
				' properties, so renaming a column means changing both places.
				pInfo.Unid_inf = Unid_inf
			End If
			If Not IsColumnNull("Qtde_inf") Then
				pInfo.Qtde_inf = Qtde_inf
			End If
			If Not IsColumnNull("Desc_inf") Then
				pInfo.Desc_inf = Desc_inf
			End If
			pInfo.NumNf_inf = NumNf_inf
			If Not IsColumnNull("NumServ_inf") Then
				pInfo.NumServ_inf = NumServ_inf
			End If
			If Not IsColumnNull("DescrServ_inf") Then
				pInfo.DescrServ_inf = DescrServ_inf
			End If
			' Every field that AddNew copies without a null check is also read back here without
			' one, and every nullable field in AddNew has a matching IsColumnNull guard here.
			' Keeping the two lists aligned preserves round trips.
			pInfo.ValTotServ_inf = ValTotServ_inf
			pInfo.CalcImposto_inf = CalcImposto_inf
			If Not IsColumnNull("CFOP_inf") Then
				pInfo.CFOP_inf = CFOP_inf
			End If
			If Not IsColumnNull("ValUnit_inf") Then
				pInfo.ValUnit_inf = ValUnit_inf
			End If
			pInfo.Tipo_inf = Tipo_inf
			If Not IsColumnNull("NumSTPis_inf") Then
				pInfo.NumSTPis_inf = NumSTPis_inf
			End If
			If Not IsColumnNull("NumSTCofins_inf") Then
				pInfo.NumSTCofins_inf = NumSTCofins_inf
			End If
			' The PIS and COFINS figures are returned as stored, so any rounding done at the
			' parameter level shows up here unchanged.
			pInfo.ValBasePisDebito_inf = ValBasePisDebito_inf
			pInfo.PorcPisDebito_inf = PorcPisDebito_inf
			pInfo.ValPisDebito_inf = ValPisDebito_inf
			pInfo.ValBaseCofinsDebito_inf = ValBaseCofinsDebito_inf
			pInfo.PorcCofinsDebito_inf = PorcCofinsDebito_inf
			pInfo.ValCofinsDebito_inf = ValCofinsDebito_inf
			If Not IsColumnNull("STPis_inf") Then
				pInfo.STPis_inf = STPis_inf
			End If
			If Not IsColumnNull("STCofins_inf") Then
				pInfo.STCofins_inf = STCofins_inf
			End If
			pInfo.ValDesconto_inf = ValDesconto_inf
			pInfo.ValBaseCalculoISS_inf = ValBaseCalculoISS_inf
			pInfo.PorcISS_inf = PorcISS_inf
			pInfo.ValISS_inf = ValISS_inf
			pInfo.PorcISSRetido_inf = PorcISSRetido_inf
			pInfo.ValISSRetido_inf = ValISSRetido_inf
			' As with the other nullable columns, a null NumApi_inf leaves the info field
			' unassigned rather than zero.
			If Not IsColumnNull("NumApi_inf") Then
				pInfo.NumApi_inf = NumApi_inf
			End If
			If Not IsColumnNull("NumMscPlc_inf") Then
				pInfo.NumMscPlc_inf = NumMscPlc_inf
			End If
			If Not IsColumnNull("AnoPlc_inf") Then
				pInfo.AnoPlc_inf = AnoPlc_inf
			End If
			If Not IsColumnNull("ContaPlc_inf") Then
				pInfo.ContaPlc_inf = ContaPlc_inf
			End If
		End If
		Return pInfo
	End Function

	<ComClass()>
	Partial Public Class ItensNotaFiscalColumnNames

		''' <summary>
		''' Each property returns its own name as the column string. Properties are used instead of
		''' constants, so COM clients of this ComClass can read them.
		''' </summary>
		Public ReadOnly Property EmpresaNf_inf As String
			Get
				Return "EmpresaNf_inf"
			End Get
		End Property

		Public ReadOnly Property Num_inf As String
			Get
				Return "Num_inf"
			End Get
		End Property

		Public ReadOnly Property Unid_inf As String
			Get
				Return "Unid_inf"
			End Get
		End Property

		Public ReadOnly Property Qtde_inf As String
			Get
				Return "Qtde_inf"
			End Get
		End Property

		Public ReadOnly Property Desc_inf As String
			Get
				Return "Desc_inf"
			End Get
		End Property

		Public ReadOnly Property NumNf_inf As String
			Get
				' NumNf_inf is the third key column used by both Delete overloads, alongside
				' EmpresaNf_inf and Num_inf.
				Return "NumNf_inf"
			End Get
		End Property

		Public ReadOnly Property NumServ_inf As String
			Get
				Return "NumServ_inf"
			End Get
		End Property

		Public ReadOnly Property DescrServ_inf As String
			Get
				Return "DescrServ_inf"
			End Get
		End Property

		Public ReadOnly Property ValTotServ_inf As String
			Get
				Return "ValTotServ_inf"
			End Get
		End Property

		Public ReadOnly Property CalcImposto_inf As String
			Get
				Return "CalcImposto_inf"
			End Get
		End Property

		Public ReadOnly Property CFOP_inf As String
			Get
				Return "CFOP_inf"
			End Get
		End Property

		Public ReadOnly Property ValUnit_inf As String
			Get
				Return "ValUnit_inf"
			End Get
		End Property

		Public ReadOnly Property Tipo_inf As String
			Get
				Return "Tipo_inf"
			End Get
		End Property

		Public ReadOnly Property NumSTPis_inf As String
			Get
				Return "NumSTPis_inf"
			End Get
		End Property

		Public ReadOnly Property NumSTCofins_inf As String
			Get
				Return "NumSTCofins_inf"
			End Get
		End Property

		Public ReadOnly Property ValBasePisDebito_inf As String
			Get
				Return "ValBasePisDebito_inf"
			End Get
		End Property

		Public ReadOnly Property PorcPisDebito_inf As String
			Get
				Return "PorcPisDebito_inf"
			End Get
		End Property

		Public ReadOnly Property ValPisDebito_inf As String
			Get
				Return "ValPisDebito_inf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCofinsDebito_inf As String
			Get
				Return "ValBaseCofinsDebito_inf"
			End Get
		End Property

		Public ReadOnly Property PorcCofinsDebito_inf As String
			Get
				Return "PorcCofinsDebito_inf"
			End Get
		End Property

		Public ReadOnly Property ValCofinsDebito_inf As String
			Get
				Return "ValCofinsDebito_inf"
			End Get
		End Property

		Public ReadOnly Property STPis_inf As String
			Get
				Return "STPis_inf"
			End Get
		End Property

		Public ReadOnly Property STCofins_inf As String
			Get
				Return "STCofins_inf"
			End Get
		End Property

		Public ReadOnly Property ValDesconto_inf As String
			Get
				Return "ValDesconto_inf"
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoISS_inf As String
			Get
				Return "ValBaseCalculoISS_inf"
			End Get
		End Property

		Public ReadOnly Property PorcISS_inf As String
			Get
				Return "PorcISS_inf"
			End Get
		End Property

		Public ReadOnly Property ValISS_inf As String
			Get
				Return "ValISS_inf"
			End Get
		End Property

		Public ReadOnly Property PorcISSRetido_inf As String
			Get
				Return "PorcISSRetido_inf"
			End Get
		End Property

		Public ReadOnly Property ValISSRetido_inf As String
			Get
				Return "ValISSRetido_inf"
			End Get
		End Property

		Public ReadOnly Property NumApi_inf As String
			Get
				Return "NumApi_inf"
			End Get
		End Property

		Public ReadOnly Property NumMscPlc_inf As String
			Get
				Return "NumMscPlc_inf"
			End Get
		End Property

		Public ReadOnly Property AnoPlc_inf As String
			Get
				Return "AnoPlc_inf"
			End Get
		End Property

		''' <summary>
		''' Adding a column means a matching entry here, in Parameters, in AddNew and in
		''' GetInfoData, with the same null handling in both copy methods.
		''' </summary>
		Public ReadOnly Property ContaPlc_inf As String
			Get
				Return "ContaPlc_inf"
			End Get
		End Property

	End Class

End Class
