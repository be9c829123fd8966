' Exposes _ItensEntrega to COM via AutoDual; loadDefaultView sends raw SQL to LoadFromSql and
' rethrows failures.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensEntrega
    Inherits _ItensEntrega


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


End Class
