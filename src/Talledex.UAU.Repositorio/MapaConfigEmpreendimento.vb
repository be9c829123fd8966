' Exposes loaded MapaConfigEmpreendimento rows to generic list code: CarregarConsulta runs a
' query, then QuantidadeRegistros and Registros read its result.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MapaConfigEmpreendimento
	Inherits _MapaConfigEmpreendimento
	Implements IListable

#Region "Propriedades"

	Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
		Get
			Return RowCount
		End Get
	End Property

	''' <summary>
	''' Private, so reachable only through an IListable reference, where it returns the loaded
	''' DefaultView.
	''' </summary>
	Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
		Get
			Return DefaultView
		End Get
	End Property

#End Region

#Region "Carregar..."

	Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
		LoadFromSql(query)
	End Sub

#End Region

End Class
