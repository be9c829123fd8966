' Copies the current row of this data-access entity into a PatrimonioInfo object, and supplies one
' ADODB parameter definition and one column-name string for each of the same columns. GetInfoData
' reads the class's own same-named properties and only does so while the cursor sits on a row.
' Most columns are guarded with IsColumnNull using literal names, and those literals match the
' strings returned by PatrimonioColumnNames, so a renamed column must change in all three places.
' Option Strict Off lets the property-to-member assignments below convert types implicitly instead
' of failing to compile.
Option Strict Off
Option Explicit On
Partial Public MustInherit Class _Patrimonio
	Inherits Talledex.UAU.DAL.SqlClientEntity
	
	''' <summary>
	''' Builds a snapshot of the row the DefaultView cursor is on. Callers must position the cursor
	''' first, by opening or moving through the recordset. Otherwise they get an object whose
	''' members are all defaults. Each column is read through the matching property of this class,
	''' not from the view directly.
	''' </summary>
	Public Function GetInfoData() As PatrimonioInfo
		Dim objInfo As PatrimonioInfo
		
		' A new object is created on every call, so two calls return two distinct PatrimonioInfo
		' instances and changing one does not touch the other.
		objInfo = New PatrimonioInfo
		
		' Fields are copied only when the cursor is at neither EOF nor BOF, that is, on a
		' current row. With no current row, the caller gets a PatrimonioInfo whose members all
		' keep their default values, not Nothing, so callers cannot use a null check to detect
		' "no record".
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Num_Pat, Empresa_Pat, Obra_Pat, NumProc_Pat and CodIns_Pat are copied with no
			' IsColumnNull guard, unlike most later columns, so they are read on every current
			' row.
			objInfo.Num_Pat = Num_Pat
			objInfo.Empresa_Pat = Empresa_Pat
			objInfo.Obra_Pat = Obra_Pat
			objInfo.NumProc_Pat = NumProc_Pat
			objInfo.CodIns_Pat = CodIns_Pat
			' Each guarded column follows the same rule: when the column is null the member is
			' skipped and keeps its default. So a null CodPat_Pat arrives in PatrimonioInfo as the
			' member's default, not as a null marker. The string passed to IsColumnNull must match
			' the column name exactly.
			If Not Me.IsColumnNull("CodPat_Pat") Then
				objInfo.CodPat_Pat = CodPat_Pat
			End If
			If Not Me.IsColumnNull("DataAquis_Pat") Then
				objInfo.DataAquis_Pat = DataAquis_Pat
			End If
			If Not Me.IsColumnNull("PrecoLoc_Pat") Then
				objInfo.PrecoLoc_Pat = PrecoLoc_Pat
			End If
			If Not Me.IsColumnNull("CodDeprec_Pat") Then
				objInfo.CodDeprec_Pat = CodDeprec_Pat
			End If
			If Not Me.IsColumnNull("TempoMinLoc_Pat") Then
				objInfo.TempoMinLoc_Pat = TempoMinLoc_Pat
			End If
			If Not Me.IsColumnNull("Status_Pat") Then
				objInfo.Status_Pat = Status_Pat
			End If
			If Not Me.IsColumnNull("Anexos_Pat") Then
				objInfo.Anexos_Pat = Anexos_Pat
			End If
			If Not Me.IsColumnNull("UsrFurt_Pat") Then
				objInfo.UsrFurt_Pat = UsrFurt_Pat
			End If
			' DataCadFurt_Pat and the other date columns follow the same guard. A null date in the
			' row leaves the PatrimonioInfo date member at its type default, and callers cannot
			' tell that apart from a stored value equal to that default.
			If Not Me.IsColumnNull("DataCadFurt_Pat") Then
				objInfo.DataCadFurt_Pat = DataCadFurt_Pat
			End If
			If Not Me.IsColumnNull("ObsFurt_Pat") Then
				objInfo.ObsFurt_Pat = ObsFurt_Pat
			End If
			If Not Me.IsColumnNull("CodMarca_Pat") Then
				objInfo.CodMarca_Pat = CodMarca_Pat
			End If
			If Not Me.IsColumnNull("CapDep_Pat") Then
				objInfo.CapDep_Pat = CapDep_Pat
			End If
			If Not Me.IsColumnNull("DataVenda_Pat") Then
				objInfo.DataVenda_Pat = DataVenda_Pat
			End If
			If Not Me.IsColumnNull("DataDescarte_Pat") Then
				objInfo.DataDescarte_Pat = DataDescarte_Pat
			End If
			If Not Me.IsColumnNull("UsrVenda_Pat") Then
				objInfo.UsrVenda_Pat = UsrVenda_Pat
			End If
			If Not Me.IsColumnNull("UsrDescarte_Pat") Then
				objInfo.UsrDescarte_Pat = UsrDescarte_Pat
			End If
			If Not Me.IsColumnNull("CodLocArm_Pat") Then
				objInfo.CodLocArm_Pat = CodLocArm_Pat
			End If
			If Not Me.IsColumnNull("Complemento_Pat") Then
				objInfo.Complemento_Pat = Complemento_Pat
			End If
			If Not Me.IsColumnNull("CodEstCons_Pat") Then
				objInfo.CodEstCons_Pat = CodEstCons_Pat
			End If
			' ValPrecoUnit_Pat sits between guarded columns but is copied without a null check,
			' like the five key columns at the top.
			objInfo.ValPrecoUnit_Pat = ValPrecoUnit_Pat
			If Not Me.IsColumnNull("CapFinal_Pat") Then
				objInfo.CapFinal_Pat = CapFinal_Pat
			End If
			' The literal here ends in lowercase "_pat", matching the property name and the
			' PatrimonioColumnNames string. The mixed casing must be kept consistent if any of the
			' three is edited.
			If Not Me.IsColumnNull("IndUtilizacaoBem_pat") Then
				objInfo.IndUtilizacaoBem_pat = IndUtilizacaoBem_pat
			End If
			If Not Me.IsColumnNull("PrecoLocImprodutivo_Pat") Then
				objInfo.PrecoLocImprodutivo_Pat = PrecoLocImprodutivo_Pat
			End If
			If Not Me.IsColumnNull("NumVen_Pat") Then
				objInfo.NumVen_Pat = NumVen_Pat
			End If
			' ValorVen_Pat is copied unconditionally, while its neighbour NumVen_Pat is guarded.
			objInfo.ValorVen_Pat = ValorVen_Pat
			If Not Me.IsColumnNull("DataAlt_Pat") Then
				objInfo.DataAlt_Pat = DataAlt_Pat
			End If
			If Not Me.IsColumnNull("UsrAlt_Pat") Then
				objInfo.UsrAlt_Pat = UsrAlt_Pat
			End If
			' AprovDesap_Pat is copied without a guard, whereas the approval date and user that
			' follow are null-checked.
			objInfo.AprovDesap_Pat = AprovDesap_Pat
			If Not Me.IsColumnNull("DataAprov_Pat") Then
				objInfo.DataAprov_Pat = DataAprov_Pat
			End If
			If Not Me.IsColumnNull("UsrAprov_Pat") Then
				objInfo.UsrAprov_Pat = UsrAprov_Pat
			End If
			If Not Me.IsColumnNull("Peso_Pat") Then
				objInfo.Peso_Pat = Peso_Pat
			End If
			If Not Me.IsColumnNull("Altura_Pat") Then
				objInfo.Altura_Pat = Altura_Pat
			End If
			If Not Me.IsColumnNull("Largura_Pat") Then
				objInfo.Largura_Pat = Largura_Pat
			End If
			' Depreciar_Pat, like ItemEssencial_pat at the end, is copied unconditionally. Both
			' are the Bit columns in Parameters.
			objInfo.Depreciar_Pat = Depreciar_Pat
			If Not Me.IsColumnNull("NumMscPlc_Pat") Then
				objInfo.NumMscPlc_Pat = NumMscPlc_Pat
			End If
			If Not Me.IsColumnNull("AnoPlc_Pat") Then
				objInfo.AnoPlc_Pat = AnoPlc_Pat
			End If
			If Not Me.IsColumnNull("ContaPlc_Pat") Then
				objInfo.ContaPlc_Pat = ContaPlc_Pat
			End If
			' Last of the unguarded copies. In all, ten columns skip IsColumnNull: the five key
			' columns plus ValPrecoUnit_Pat, ValorVen_Pat, AprovDesap_Pat, Depreciar_Pat and
			' ItemEssencial_pat.
			objInfo.ItemEssencial_pat = ItemEssencial_pat
		End If
		
		' Returned whether or not the EOF/BOF test passed, so this method never returns Nothing.
		Return objInfo
		
	End Function
	
	''' <summary>
	''' Gives one Shared read-only property per column, each producing an ADODB parameter named "@"
	''' plus the column name. Each read calls CriaADODBAParameter again rather than returning a
	''' stored instance. ComVisible(false) keeps this nested class out of the COM type library even
	''' though the outer code is COM-facing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_Pat() As UAUADODB.Parameter
			Get
				' Fixed-width SQL types (Int, SmallInt, TinyInt, DateTime, Bit) are passed a size
				' of 0. Only the VarChar and NText columns pass a real length.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Pat", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_Pat", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_Pat() As UAUADODB.Parameter
			Get
				' VarChar parameters carry their declared length, here 5. A longer value would not
				' fit the declared size, so the number must track the column definition.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_Pat", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProc_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_Pat", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodIns_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodIns_Pat", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPat_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPat_Pat", System.Data.SqlDbType.VarChar, 40)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAquis_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAquis_Pat", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PrecoLoc_Pat() As UAUADODB.Parameter
			Get
				' Floating-point columns use UAUADODB.DataTypeEnum.adDouble instead of a SqlDbType
				' and pass two numbers, 18 and 6, so they go through a different
				' CriaADODBAParameter overload. The same pair is used for PrecoLoc, ValPrecoUnit,
				' PrecoLocImprodutivo, ValorVen, Peso, Altura and Largura.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoLoc_Pat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodDeprec_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDeprec_Pat", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property TempoMinLoc_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TempoMinLoc_Pat", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_Pat() As UAUADODB.Parameter
			Get
				' TinyInt covers 0 to 255 in SQL Server. Status_Pat, Anexos_Pat,
				' IndUtilizacaoBem_pat and AprovDesap_Pat all use it, so values outside that range
				' cannot be sent through these parameters.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_Pat", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Pat", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrFurt_Pat() As UAUADODB.Parameter
			Get
				' The user columns (UsrFurt, UsrVenda, UsrDescarte, UsrAlt, UsrAprov) all share
				' the VarChar length 8.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrFurt_Pat", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCadFurt_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCadFurt_Pat", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObsFurt_Pat() As UAUADODB.Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest length SQL Server allows for NText. This is
				' the only unbounded text column here.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsFurt_Pat", System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodMarca_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodMarca_Pat", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CapDep_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapDep_Pat", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataVenda_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataVenda_Pat", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataDescarte_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataDescarte_Pat", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrVenda_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrVenda_Pat", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrDescarte_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrDescarte_Pat", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodLocArm_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodLocArm_Pat", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Complemento_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Complemento_Pat", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodEstCons_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEstCons_Pat", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValPrecoUnit_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPrecoUnit_Pat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property CapFinal_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CapFinal_Pat", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property IndUtilizacaoBem_pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndUtilizacaoBem_pat", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PrecoLocImprodutivo_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoLocImprodutivo_Pat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVen_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVen_Pat", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorVen_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorVen_Pat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_Pat", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Pat", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property AprovDesap_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AprovDesap_Pat", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAprov_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAprov_Pat", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAprov_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAprov_Pat", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property Peso_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Peso_Pat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Altura_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Altura_Pat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Largura_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Largura_Pat", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Depreciar_Pat() As UAUADODB.Parameter
			Get
				' Bit parameters, here and for ItemEssencial_pat, take a size of 0 like the other
				' fixed-width types.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Depreciar_Pat", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMscPlc_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMscPlc_Pat", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AnoPlc_Pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AnoPlc_Pat", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ContaPlc_Pat() As UAUADODB.Parameter
			Get
				' ContaPlc_Pat is VarChar 25, while its companions NumMscPlc_Pat and AnoPlc_Pat
				' are SmallInt.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContaPlc_Pat", System.Data.SqlDbType.VarChar, 25)
			End Get
		End Property
		
		Public Shared ReadOnly Property ItemEssencial_pat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ItemEssencial_pat", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
	End Class
	
	''' <summary>
	''' ComClass exposes this class to COM clients. Its properties are instance members rather than
	''' Shared, so a client creates an instance and reads column names from it.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>  _
	Public Class PatrimonioColumnNames
		
		''' <summary>
		''' Each property returns a literal equal to its own name. Renaming a property does not
		''' change the string, so the literal must still match the database column and the
		''' IsColumnNull names in GetInfoData.
		''' </summary>
		Public ReadOnly Property Num_Pat() As String
			Get
				Return "Num_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Empresa_Pat() As String
			Get
				Return "Empresa_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Obra_Pat() As String
			Get
				Return "Obra_Pat"
			End Get
		End Property
		
		Public ReadOnly Property NumProc_Pat() As String
			Get
				Return "NumProc_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CodIns_Pat() As String
			Get
				Return "CodIns_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CodPat_Pat() As String
			Get
				Return "CodPat_Pat"
			End Get
		End Property
		
		Public ReadOnly Property DataAquis_Pat() As String
			Get
				Return "DataAquis_Pat"
			End Get
		End Property
		
		Public ReadOnly Property PrecoLoc_Pat() As String
			Get
				Return "PrecoLoc_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CodDeprec_Pat() As String
			Get
				Return "CodDeprec_Pat"
			End Get
		End Property
		
		Public ReadOnly Property TempoMinLoc_Pat() As String
			Get
				Return "TempoMinLoc_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Status_Pat() As String
			Get
				Return "Status_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Anexos_Pat() As String
			Get
				Return "Anexos_Pat"
			End Get
		End Property
		
		Public ReadOnly Property UsrFurt_Pat() As String
			Get
				Return "UsrFurt_Pat"
			End Get
		End Property
		
		Public ReadOnly Property DataCadFurt_Pat() As String
			Get
				Return "DataCadFurt_Pat"
			End Get
		End Property
		
		Public ReadOnly Property ObsFurt_Pat() As String
			Get
				Return "ObsFurt_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CodMarca_Pat() As String
			Get
				Return "CodMarca_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CapDep_Pat() As String
			Get
				Return "CapDep_Pat"
			End Get
		End Property
		
		Public ReadOnly Property DataVenda_Pat() As String
			Get
				Return "DataVenda_Pat"
			End Get
		End Property
		
		Public ReadOnly Property DataDescarte_Pat() As String
			Get
				Return "DataDescarte_Pat"
			End Get
		End Property
		
		Public ReadOnly Property UsrVenda_Pat() As String
			Get
				Return "UsrVenda_Pat"
			End Get
		End Property
		
		Public ReadOnly Property UsrDescarte_Pat() As String
			Get
				Return "UsrDescarte_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CodLocArm_Pat() As String
			Get
				Return "CodLocArm_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Complemento_Pat() As String
			Get
				Return "Complemento_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CodEstCons_Pat() As String
			Get
				Return "CodEstCons_Pat"
			End Get
		End Property
		
		Public ReadOnly Property ValPrecoUnit_Pat() As String
			Get
				Return "ValPrecoUnit_Pat"
			End Get
		End Property
		
		Public ReadOnly Property CapFinal_Pat() As String
			Get
				Return "CapFinal_Pat"
			End Get
		End Property
		
		''' <summary>
		''' Keeps the lowercase "_pat" suffix used by the column, the Parameters entry and the
		''' IsColumnNull check. Normalising the case here alone would break lookups wherever
		''' comparison is case-sensitive.
		''' </summary>
		Public ReadOnly Property IndUtilizacaoBem_pat() As String
			Get
				Return "IndUtilizacaoBem_pat"
			End Get
		End Property
		
		Public ReadOnly Property PrecoLocImprodutivo_Pat() As String
			Get
				Return "PrecoLocImprodutivo_Pat"
			End Get
		End Property
		
		Public ReadOnly Property NumVen_Pat() As String
			Get
				Return "NumVen_Pat"
			End Get
		End Property
		
		Public ReadOnly Property ValorVen_Pat() As String
			Get
				Return "ValorVen_Pat"
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_Pat() As String
			Get
				Return "DataAlt_Pat"
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_Pat() As String
			Get
				Return "UsrAlt_Pat"
			End Get
		End Property
		
		Public ReadOnly Property AprovDesap_Pat() As String
			Get
				Return "AprovDesap_Pat"
			End Get
		End Property
		
		Public ReadOnly Property DataAprov_Pat() As String
			Get
				Return "DataAprov_Pat"
			End Get
		End Property
		
		Public ReadOnly Property UsrAprov_Pat() As String
			Get
				Return "UsrAprov_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Peso_Pat() As String
			Get
				Return "Peso_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Altura_Pat() As String
			Get
				Return "Altura_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Largura_Pat() As String
			Get
				Return "Largura_Pat"
			End Get
		End Property
		
		Public ReadOnly Property Depreciar_Pat() As String
			Get
				Return "Depreciar_Pat"
			End Get
		End Property
		
		Public ReadOnly Property NumMscPlc_Pat() As String
			Get
				Return "NumMscPlc_Pat"
			End Get
		End Property
		
		Public ReadOnly Property AnoPlc_Pat() As String
			Get
				Return "AnoPlc_Pat"
			End Get
		End Property
		
		Public ReadOnly Property ContaPlc_Pat() As String
			Get
				Return "ContaPlc_Pat"
			End Get
		End Property
		
		Public ReadOnly Property ItemEssencial_pat() As String
			Get
				' Last column name, matching the final unguarded copy in GetInfoData and the final
				' Bit parameter.
				Return "ItemEssencial_pat"
			End Get
		End Property
		
	End Class
	
End Class
