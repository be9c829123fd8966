' Holds the column names of the CompInsMatriz table in three forms. Parameters builds typed ADODB
' parameters named "@" plus the column name. CompInsMatrizColumnNames returns each name from an
' instance property, and ColumnNames holds each name as a constant. The entity, where, aggregate
' and join code pair a ColumnNames constant with the matching Parameters entry, and the insert and
' join code strip the "@" to get the name back. Renaming a column therefore means editing the same
' string in all three places.
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _CompInsMatriz
    ''' <summary>
    ''' Each read builds a new Parameter, so two commands never share one instance. The name is the
    ''' column name prefixed with an at sign; the insert and join code strip that sign to recover
    ''' the column name.
    ''' </summary>
    <ComVisible(False)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property Empresa_CinsM As UAUADODB.Parameter
			Get
				' Size 0 is passed for fixed-width types. The VarChar entries give the column
				' lengths, such as 5 for Obra and 50 for Item.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_CinsM", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_CinsM As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_CinsM", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Item_CInsM As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_CInsM", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property Serv_CInsM As UAUADODB.Parameter
			Get
				' Serv_CInsM and Ins_CinsM both use VarChar with size 10.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_CInsM", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Prod_CInsM As UAUADODB.Parameter
			Get
				' Prod_CInsM and Contrato_CInsM are Int parameters with size 0, and both are
				' primary-key columns.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_CInsM", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Contrato_CInsM As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_CInsM", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Ins_CinsM As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ins_CinsM", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Coef_CinsM As UAUADODB.Parameter
			Get
				' Coef_CinsM and Preco_CInsM are the only two that use a DataTypeEnum value and
				' pass a fourth argument, so they go through a different overload of
				' CriaADODBAParameter.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Coef_CinsM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Preco_CInsM As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Preco_CInsM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_CinsM As UAUADODB.Parameter
			Get
				' UsrCad_CinsM and UsrAlt_CInsM both use VarChar with size 8.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_CinsM", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_CInsM As UAUADODB.Parameter
			Get
				' DataCad_CInsM and DataAlt_CInsM use DateTime with size 0, like the other
				' fixed-width types.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_CInsM", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_CInsM As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CInsM", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_CInsM As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_CInsM", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_CInsM As UAUADODB.Parameter
			Get
				' TinyInt here matches the Byte type of the Anexos_CInsM property on the entity.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_CInsM", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Instance properties rather than constants, so COM clients can read the names. The values
	''' must stay identical to the ColumnNames constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class CompInsMatrizColumnNames

		''' <summary>
		''' Each literal in this class must equal the constant of the same name in ColumnNames
		''' below.
		''' </summary>
		Public ReadOnly Property Empresa_CinsM As String
			Get
				Return "Empresa_CinsM"
			End Get
		End Property
		Public ReadOnly Property Obra_CinsM As String
			Get
				Return "Obra_CinsM"
			End Get
		End Property
		Public ReadOnly Property Item_CInsM As String
			Get
				Return "Item_CInsM"
			End Get
		End Property
		Public ReadOnly Property Serv_CInsM As String
			Get
				Return "Serv_CInsM"
			End Get
		End Property
		Public ReadOnly Property Prod_CInsM As String
			Get
				Return "Prod_CInsM"
			End Get
		End Property
		Public ReadOnly Property Contrato_CInsM As String
			Get
				Return "Contrato_CInsM"
			End Get
		End Property
		Public ReadOnly Property Ins_CinsM As String
			Get
				Return "Ins_CinsM"
			End Get
		End Property
		Public ReadOnly Property Coef_CinsM As String
			Get
				Return "Coef_CinsM"
			End Get
		End Property
		Public ReadOnly Property Preco_CInsM As String
			Get
				Return "Preco_CInsM"
			End Get
		End Property
		Public ReadOnly Property UsrCad_CinsM As String
			Get
				Return "UsrCad_CinsM"
			End Get
		End Property
		Public ReadOnly Property DataCad_CInsM As String
			Get
				Return "DataCad_CInsM"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_CInsM As String
			Get
				Return "UsrAlt_CInsM"
			End Get
		End Property
		Public ReadOnly Property DataAlt_CInsM As String
			Get
				Return "DataAlt_CInsM"
			End Get
		End Property
		Public ReadOnly Property Anexos_CInsM As String
			Get
				' Last of the fourteen names; the count and order match both Parameters and
				' ColumnNames.
				Return "Anexos_CInsM"
			End Get
		End Property
		
	End class

    ''' <summary>
    ''' Constants used by the accessors, the null checks and the where and aggregate builders. This
    ''' class is hidden from COM.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' VB substitutes Const values into the code that uses them at compile time. Changing a
        ''' value here reaches other assemblies only when they are rebuilt.
        ''' </summary>
        Public Const Empresa_CinsM As String = "Empresa_CinsM"
        Public Const Obra_CinsM As String = "Obra_CinsM"
        Public Const Item_CInsM As String = "Item_CInsM"
        Public Const Serv_CInsM As String = "Serv_CInsM"
        Public Const Prod_CInsM As String = "Prod_CInsM"
        Public Const Contrato_CInsM As String = "Contrato_CInsM"
        ''' <summary>
        ''' Ins_CinsM and Empresa_CinsM differ in case from the other names ("CinsM" rather than
        ''' "CInsM"), and every copy of these strings keeps that case exactly.
        ''' </summary>
        Public Const Ins_CinsM As String = "Ins_CinsM"
        Public Const Coef_CinsM As String = "Coef_CinsM"
        Public Const Preco_CInsM As String = "Preco_CInsM"
        Public Const UsrCad_CinsM As String = "UsrCad_CinsM"
        Public Const DataCad_CInsM As String = "DataCad_CInsM"
        Public Const UsrAlt_CInsM As String = "UsrAlt_CInsM"
        Public Const DataAlt_CInsM As String = "DataAlt_CInsM"
        Public Const Anexos_CInsM As String = "Anexos_CInsM"
    End Class

End Class
