Imports System.Runtime.InteropServices

''' <summary>
''' OM 28220 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoContratoHist
''' </summary>
''' <remarks></remarks> 
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoContratoHist
 Inherits _AprovacaoContratoHist

 '.: Construtor :.
 Public Sub New()
 End Sub

 ''' <summary>
 ''' Passes sql unchanged to LoadFromSql, and the bare Throw rethrows any failure with its original
 ''' stack trace.
 ''' </summary>
 Public Sub loadDefaultView(sql As String)
  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try
 End Sub

End Class
