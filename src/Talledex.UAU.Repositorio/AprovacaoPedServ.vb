' Loads approval rows for a service order either from caller SQL through IListable or through
' Consultar, which formats company, obra and order number into a SELECT.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 34026 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoPedServ
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoPedServ
 Inherits _AprovacaoPedServ
 Implements IListable

	'.: Construtor :.
	Public Sub New()
	End Sub

#Region "Interfaces Implementadas"

	Public ReadOnly Property QuantidadeRegistros() As Integer Implements IListable.QuantidadeRegistros
		Get
			Return MyBase.RowCount
		End Get
	End Property

	Private ReadOnly Property Registros() As DAL.UAUrecordset Implements IListable.Registros
		Get
			Return Me.DefaultView
		End Get
	End Property

	Public Sub CarregarConsulta(ByVal query As String) Implements IListable.CarregarConsulta
		MyBase.LoadFromSql(query)
	End Sub
#End Region

 Public Sub Consultar(empresa As Short, obra As String, numPedido As Integer)
  ' A null obra becomes '' and each quote is doubled, so obra "X'Y" is sent as 'X''Y'; empresa and
  ' numPedido are inserted unquoted.
  Me.loadDefaultView(String.Format("SELECT * FROM AprovacaoPedServ WHERE Empresa_ApPedS = {0} AND Obra_ApPedS = '{1}' AND NumPedido_ApPedS = {2}", empresa, If(obra, "").Replace("'", "''"), numPedido))
 End Sub

 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub

End Class
