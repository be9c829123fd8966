Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanTotalPadrao
    Inherits _PlanTotalPadrao

#Region "Métodos"
    ''' <summary>
    ''' Loads with whatever Where values the caller set beforehand and passes "AND" to
    ''' Query.Load; nothing is reset.
    ''' </summary>
    Public Sub ConsultarPlanTotalPadrao()

        Try
            Me.Query.Load("AND")
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

End Class
