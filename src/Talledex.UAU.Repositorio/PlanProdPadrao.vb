' Exposes _PlanProdPadrao to COM as an AutoDual class with two loaders. loadDefaultView runs
' caller-supplied SQL through LoadFromSql. ConsultarPlanProdPadrao loads through the inherited
' Query object with the "AND" argument.
Imports Talledex.UAU.DAL
Imports UAUADODB

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanProdPadrao
    Inherits _PlanProdPadrao

#Region "Load By"
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Métodos"
    Public Sub ConsultarPlanProdPadrao()

        Try
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

End Class
