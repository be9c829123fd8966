' Supplies ready-made ADODB parameter objects for the _PlanVenProd columns, with one shared
' read-only property per column. Each property passes DAL.UAUADODBUtil.CriaADODBAParameter an
' "@"-prefixed name, a data type and a size. The property names match the ColumnNames constants,
' so Obra_pv yields "@Obra_pv". Each getter calls the factory every time it is read, and this
' class caches nothing.
#Region "Namespaces"
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
#End Region

Partial Class _PlanVenProd

	''' <summary>
	''' ComVisible(False) keeps the class out of COM. Every member is Shared, so callers read them
	''' through the type, as in _PlanVenProd.Parameters.Empresa_pv, without an instance.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		#Region "DAL.UAUADODBUtil.CriaADODBAParameter(VariableName,SqlDbType,Size)"
		Public shared ReadOnly Property Empresa_pv As UAUADODB.Parameter 
			Get
				' The fixed-width types (SmallInt, Int, DateTime, TinyInt) get size 0, and only
				' the VarChar parameters carry a nonzero length.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_pv",SqlDbType.SmallInt,0)
			End Get
		End Property
		Public shared ReadOnly Property Obra_pv As UAUADODB.Parameter 
			Get
				' The VarChar lengths are 5 here and for ObraSi_pv, 6 for Plano_pv, 10 for
				' InsumoSI_pv and 8 for UsrCad_pv.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_pv",SqlDbType.VarChar,5)
			End Get
		End Property
		Public shared ReadOnly Property Mes_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Mes_pv",SqlDbType.DateTime,0)
			End Get
		End Property
		Public shared ReadOnly Property Prod_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_pv",SqlDbType.Int,0)
			End Get
		End Property
		Public shared ReadOnly Property Contrato_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_pv",SqlDbType.Int,0)
			End Get
		End Property
		Public shared ReadOnly Property Plano_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Plano_pv",SqlDbType.VarChar,6)
			End Get
		End Property
		Public shared ReadOnly Property NVen_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NVen_pv",SqlDbType.Int,0)
			End Get
		End Property
		Public shared ReadOnly Property DtVen_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtVen_pv",SqlDbType.DateTime,0)
			End Get
		End Property
		Public shared ReadOnly Property Qdade_pv As UAUADODB.Parameter 
			Get
				' Unlike the others, Qdade_pv, Preco_pv and QtdeVen_pv pass ADO's
				' DataTypeEnum.adDouble instead of an SqlDbType, plus two extra arguments, 18 and
				' 6. They therefore use a four-argument CriaADODBAParameter overload that the
				' region heading does not describe.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Qdade_pv",DataTypeEnum.adDouble,18,6)
			End Get
		End Property
		Public shared ReadOnly Property Preco_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Preco_pv",DataTypeEnum.adDouble,18,6)
			End Get
		End Property
		Public shared ReadOnly Property QtdeVen_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeVen_pv",DataTypeEnum.adDouble,18,6)
			End Get
		End Property
		Public shared ReadOnly Property ObraSi_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@ObraSi_pv",SqlDbType.VarChar,5)
			End Get
		End Property
		Public shared ReadOnly Property InsumoSI_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@InsumoSI_pv",SqlDbType.VarChar,10)
			End Get
		End Property
		Public shared ReadOnly Property Anexos_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_pv",SqlDbType.TinyInt,0)
			End Get
		End Property
		Public shared ReadOnly Property UsrCad_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_pv",SqlDbType.VarChar,8)
			End Get
		End Property
		Public shared ReadOnly Property DataCad_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_pv",SqlDbType.DateTime,0)
			End Get
		End Property
		Public shared ReadOnly Property EmpresaSi_pv As UAUADODB.Parameter 
			Get
				' EmpresaSi_pv uses SmallInt, the same type as Empresa_pv, just as ObraSi_pv
				' repeats Obra_pv's VarChar(5).
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaSi_pv",SqlDbType.SmallInt,0)
			End Get
		End Property
		Public shared ReadOnly Property NumVenda_pv As UAUADODB.Parameter 
			Get
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumVenda_pv",SqlDbType.Int,0)
			End Get
		End Property
		Public shared ReadOnly Property Status_pv As UAUADODB.Parameter 
			Get
				' Status_pv is a TinyInt like Anexos_pv, so it holds only values from 0 to 255.
				Return DAL.UAUADODBUtil.CriaADODBAParameter("@Status_pv",SqlDbType.TinyInt,0)
			End Get
		End Property
		#End Region

	End Class
End Class
