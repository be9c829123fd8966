' Supplies the column names of the AprovacaoRequisicaoEstoqueMob table in two forms: shared
' constants in ColumnNames for .NET code, and read-only instance properties in
' AprovacaoRequisicaoEstoqueMobColumnNames for COM callers. Each property returns its matching
' constant, so the two forms agree as long as only the constants hold the literal text.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports UAUADODB

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob

	''' <summary>
	''' Each constant's value equals its own name and is the key that the entity's getters, setters
	''' and where-clause builders pass for that column, so changing a value changes the column all
	''' of them read or write.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumAprovReqEst_apRest As String = "NumAprovReqEst_apRest"
		Public Const NumReqEst_apRest As String = "NumReqEst_apRest"
		Public Const EmpresaReqEst_apRest As String = "EmpresaReqEst_apRest"
		Public Const ObraReqEst_apRest As String = "ObraReqEst_apRest"
		Public Const ObservacaoReqEst_apRest As String = "ObservacaoReqEst_apRest"
		Public Const AprovadaReqEst_apRest As String = "AprovadaReqEst_apRest"
		Public Const QuemAprovouReqEst_apRest As String = "QuemAprovouReqEst_apRest"
		Public Const DataAprovReqEst_apRest As String = "DataAprovReqEst_apRest"
	End Class

	''' <summary>
	''' Exposes the same names as instance properties for COM callers. Shared constants are not
	''' visible through COM, and ComClass lets the generated
	''' COM interface describe the class instead.
	''' </summary>
	<ComClass()> _
	Public Class AprovacaoRequisicaoEstoqueMobColumnNames

		''' <summary>
		''' Returns the shared constant, so a change to the constant is seen here as well.
		''' </summary>
		Public ReadOnly Property NumAprovReqEst_apRest() As String
			Get
				Return ColumnNames.NumAprovReqEst_apRest
			End Get
		End Property
		Public ReadOnly Property NumReqEst_apRest() As String
			Get
				Return ColumnNames.NumReqEst_apRest
			End Get
		End Property
		Public ReadOnly Property EmpresaReqEst_apRest() As String
			Get
				Return ColumnNames.EmpresaReqEst_apRest
			End Get
		End Property
		Public ReadOnly Property ObraReqEst_apRest() As String
			Get
				Return ColumnNames.ObraReqEst_apRest
			End Get
		End Property
		Public ReadOnly Property ObservacaoReqEst_apRest() As String
			Get
				Return ColumnNames.ObservacaoReqEst_apRest
			End Get
		End Property
		Public ReadOnly Property AprovadaReqEst_apRest() As String
			Get
				Return ColumnNames.AprovadaReqEst_apRest
			End Get
		End Property
		Public ReadOnly Property QuemAprovouReqEst_apRest() As String
			Get
				Return ColumnNames.QuemAprovouReqEst_apRest
			End Get
		End Property
		Public ReadOnly Property DataAprovReqEst_apRest() As String
			Get
				Return ColumnNames.DataAprovReqEst_apRest
			End Get
		End Property

	End Class

End Class
