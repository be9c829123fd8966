Imports System.Runtime.InteropServices

''' <summary>
''' OM 41999 - Camada lógica responsável por gerenciar as movimentações na tabela AplicacaoProdInsumo
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoProdInsumo
 Inherits _AplicacaoProdInsumo

 '.: Construtor :.
 Public Sub New()
 End Sub

 ''' <summary>
 ''' Loads the row whose primary key is codigo, and rethrows any exception unchanged.
 ''' </summary>
 Public Sub ConsultarPorChave(codigo As Integer)
  Try
   Me.LoadByPrimaryKey(codigo)
  Catch ex As Exception
   Throw
  End Try
 End Sub

End Class
