' Exposes the inherited data class to COM and adds a loader that fills it from caller-supplied SQL
' text.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ParcProcMedicao
Inherits _ParcProcMedicao

    Public Sub loadDefaultView(ByVal sql As String)
       
        Try
           
            LoadFromSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
