' Defines the ADO parameter for each column of AprovacaoRequisicaoEstoqueMob, with its @-prefixed
' name, SQL type and size. Every getter builds a new Parameter object on each read, so each
' command that appends one gets its own instance.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob

	''' <summary>
	''' Each parameter name is the column name prefixed with "@", which GetInsertCommand strips to
	''' form the column list. Size 0 is passed for fixed-width types; only the text columns give a
	''' length: 5 for ObraReqEst_apRest, 8 for QuemAprovouReqEst_apRest and Integer.MaxValue for the
	''' Text observation.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property NumAprovReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovReqEst_apRest", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumReqEst_apRest", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaReqEst_apRest", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraReqEst_apRest", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property ObservacaoReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObservacaoReqEst_apRest", System.Data.SqlDbType.Text, 2147483647)
			End Get
		End Property
		Public Shared ReadOnly Property AprovadaReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AprovadaReqEst_apRest", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property QuemAprovouReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QuemAprovouReqEst_apRest", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAprovReqEst_apRest() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprovReqEst_apRest", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
	End Class



End Class
