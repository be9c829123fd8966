''' <summary>
''' Records a row of LogInconsistencia, the log of inconsistencies found by routines and clients.
''' </summary>
Public Class GerLogInconsistencia

    Public Sub GravarLogInconsistencia(ByVal info As LogInconsistenciaInfo)
        Try
            Dim logInconsistencia As New LogInconsistencia
            logInconsistencia.AddNew(info)
            logInconsistencia.Save()
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
