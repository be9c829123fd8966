' Adds loadDefaultView to _OrcaPlanInsumoVincMes, which loads rows from caller-supplied SQL
' through LoadFromSql and rethrows failures.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OrcaPlanInsumoVincMes
  Inherits _OrcaPlanInsumoVincMes

  Public Sub loadDefaultView(ByVal sql As String)

    Try
      LoadFromSql(sql)

    Catch ex As Exception
      Throw
    End Try

  End Sub
End Class
