Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TarifaAuditoriaCategoriaCap
	Inherits _TarifaAuditoriaCategoriaCap
	Implements IListable

	''' <summary>
	''' Reports RowCount from the last load.
	''' </summary>
	Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
		Get
			Return RowCount
		End Get
	End Property

	''' <summary>
	''' This property is Private, so it can be reached only through IListable.
	''' </summary>
	Private ReadOnly Property Registros() As UAUrecordset Implements IListable.Registros
		Get
			Return DefaultView
		End Get
	End Property

	''' <summary>
	''' Callers going through IListable know this as CarregarConsulta, and the SQL runs as given.
	''' </summary>
	Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
		Me.LoadFromSql(query)
	End Sub
End Class
