' Loads approval rows for a material order in one of two ways: from caller SQL through IListable,
' or through two query builders that format company, obra, order and item values into a SELECT.
' Before a text value is placed in quotes, a null becomes an empty string and each single quote is
' doubled.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 28229 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoPedMat
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoPedMat
 Inherits _AprovacaoPedMat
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

 ''' <summary>
 ''' For example, empresa 3, obra "A'B" and numPedido 12 give WHERE Empresa_ApPedM = 3 AND
 ''' Obra_ApPedM = 'A''B' AND NumPedido_ApPedM = 12.
 ''' </summary>
 Public Sub Consultar(empresa As Short, obra As String, numPedido As Integer)
  Me.loadDefaultView(String.Format("SELECT * FROM AprovacaoPedMat WHERE Empresa_ApPedM = {0} AND Obra_ApPedM = '{1}' AND NumPedido_ApPedM = {2}", empresa, If(obra, "").Replace("'", "''"), numPedido))
 End Sub

 ''' <summary>
 ''' Narrows Consultar to one item and insumo; the placeholders do not follow the parameter order,
 ''' so itemPedido fills {2} and numPedido fills {4}.
 ''' </summary>
 Public Sub ConsultarAprovacaoPorPedidoEInsumo(empresa As Short, obra As String, itemPedido As Integer, numPedido As Integer, insumo As String)
  Me.loadDefaultView(String.Format("SELECT * 
                            FROM AprovacaoPedMat 
                            WHERE Empresa_ApPedM = {0} 
                            AND Obra_ApPedM = '{1}' 
                            AND ItemPed_ApPedM = {2}
                            AND Insumo_ApPedM = '{3}' 
                            AND NumPedido_ApPedM = {4}", empresa, If(obra, "").Replace("'", "''"), itemPedido, If(insumo, "").Replace("'", "''"), numPedido))
 End Sub

 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub

End Class
