' Exposes _VoltaLogExecucao to COM. loadDefaultView loads the object from a caller-supplied SQL
' string through LoadFromSql.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VoltaLogExecucao
    Inherits _VoltaLogExecucao

    Public Sub loadDefaultView(ByVal sql As String)
        Me.LoadFromSql(sql)
    End Sub


End Class
