' Adds to _TranspSi a public constructor and loadDefaultView, which passes raw SQL to the
' inherited LoadFromSql and rethrows any failure.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TranspSi
    Inherits _TranspSi

    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
