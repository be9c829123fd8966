' Adds loadDefaultView to _OrcaPlan, which loads rows from caller-supplied SQL through the
' inherited LoadFromSql.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OrcaPlan
  Inherits _OrcaPlan


  Public Sub loadDefaultView(ByVal sql As String)

    Try
      LoadFromSql(sql)

    Catch ex As Exception
      Throw
    End Try

  End Sub

End Class
