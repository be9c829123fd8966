' Makes _DescItensContrato visible to COM as a dual interface. It adds loadDefaultView, which
' passes a caller-built SQL string unchanged to the inherited LoadFromSql and rethrows any failure
' with its original stack trace.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DescItensContrato
    Inherits _DescItensContrato


    Public Sub loadDefaultView(ByVal sql As String)
        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
