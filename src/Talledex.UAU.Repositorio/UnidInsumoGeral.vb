' Adds to _UnidInsumoGeral a public constructor and LoadDefaultView, which passes raw SQL to the
' inherited LoadFromSql and rethrows any failure.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidInsumoGeral
    Inherits _UnidInsumoGeral

    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub LoadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
