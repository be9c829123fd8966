' COM-facing table class. Its loadDefaultView loads rows from a caller's SQL string and rethrows
' any error unchanged.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BancoHoraSindicato : Inherits _BancoHoraSindicato
  Public Sub New()
  End Sub

  Public Overloads Sub loadDefaultView(ByVal sql As String)
    Try
      Me.LoadFromSql(sql)
    Catch ex As Exception
      Throw
    End Try
  End Sub
End Class
