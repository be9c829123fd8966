' Thin wrappers over the inherited insert, alter, delete and key load, each passing any failure on
' unchanged, plus a raw SQL load into the default view.
Imports System.Runtime.InteropServices

''' <summary>
''' OM 47809 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoAcordoCorporativo
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoAcordoCorporativo
 Inherits _AprovacaoAcordoCorporativo


 '.: Construtor :.
 Public Sub New()
 End Sub


 ''' <summary>
 ''' Returns whatever integer the inherited Insert yields for the row.
 ''' </summary>
 Public Function Inserir(ByVal info As AprovacaoAcordoCorporativoInfo) As Integer
  Try
   Return MyBase.Insert(info)
  Catch ex As Exception
   Throw
  End Try
 End Function

 Public Sub Alterar(ByVal info As AprovacaoAcordoCorporativoInfo)
  Try
   MyBase.Alter(info)
  Catch ex As Exception
   Throw
  End Try
 End Sub

 Public Sub Excluir(ByVal info As AprovacaoAcordoCorporativoInfo)
  Try
   MyBase.Delete(info)
  Catch ex As Exception
   Throw
  End Try
 End Sub

 ''' <summary>
 ''' This overload deletes by the Num_aac key alone instead of by a filled info object.
 ''' </summary>
 Public Sub Excluir(ByVal Num_aac As Integer)
  Try
   MyBase.Delete(Num_aac)
  Catch ex As Exception
   Throw
  End Try
 End Sub


 Public Sub ConsultarPorChave(ByVal Num_aac As Integer)
  Try
   Me.LoadByPrimaryKey(Num_aac)
  Catch ex As Exception
   Throw
  End Try
 End Sub

 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub
End Class
