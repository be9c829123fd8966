' Adds loadDefaultView to _Parcela_cot, which loads rows from caller-supplied SQL through the
' inherited LoadFromSql.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Parcela_cot
	Inherits _Parcela_cot


   Public Sub loadDefaultView(ByVal sql As String)

     Try
       LoadFromSql(sql)

     Catch ex As Exception
       Throw
     End Try

   End Sub

End Class
