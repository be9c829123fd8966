' Adds loadDefaultView to _ParcProcIntegracao, which loads rows from caller-supplied SQL through
' the inherited LoadFromSql and rethrows any failure unchanged.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcProcIntegracao
	Inherits _ParcProcIntegracao

   Public Sub loadDefaultView(ByVal sql As String)

     Try
       LoadFromSql(sql)

     Catch ex As Exception
       Throw
     End Try

   End Sub
 End Class
