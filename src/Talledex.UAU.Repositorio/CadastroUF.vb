' COM-facing table class. Its LoadDefaultView fills the rows from a caller's SQL string and
' rethrows any error unchanged.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CadastroUF : Inherits _CadastroUF

  Public Sub New()
  End Sub

  Public Overloads Sub LoadDefaultView(ByVal sql As String)
    Try
      Me.LoadFromSql(sql)
    Catch ex As Exception
      Throw
    End Try
  End Sub

End Class
