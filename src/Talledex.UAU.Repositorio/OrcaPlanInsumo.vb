' Adds loadDefaultView to _OrcaPlanInsumo, which loads rows from caller-supplied SQL through
' LoadFromSql and rethrows failures.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OrcaPlanInsumo
	Inherits _OrcaPlanInsumo

   Public Sub loadDefaultView(ByVal sql As String)

     Try
       LoadFromSql(sql)

     Catch ex As Exception
       Throw
     End Try

   End Sub
 End Class
