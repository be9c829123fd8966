' Makes the COM-visible _ContratoVendaMedicao usable through IListable. A query loaded by
' CarregarConsulta fills the inherited data, which QuantidadeRegistros counts and Registros
' returns.
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports System


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoVendaMedicao
	Inherits _ContratoVendaMedicao
	Implements IListable
	
	
	Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
		Me.LoadFromSql(query)
	End Sub
	
	Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
		Get
			Return MyBase.RowCount
		End Get
	End Property
	
	''' <summary>
	''' Because this property is Private, the inherited DefaultView is handed out only to callers
	''' that hold an IListable reference.
	''' </summary>
	Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
		Get
			Return Me.DefaultView
		End Get
	End Property
End Class
