''' <summary>
''' COM-visible AutoDual wrapper over _HistoricoCargoEmpresa whose loadDefaultView hands
''' caller-built SQL to the inherited LoadFromSql, errors propagating.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistoricoCargoEmpresa
    Inherits _HistoricoCargoEmpresa

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
