' Wraps _ItensMedicao for COM via AutoDual; loadDefaultView forwards raw SQL to LoadFromSql and
' rethrows any failure.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensMedicao
    Inherits _ItensMedicao

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
