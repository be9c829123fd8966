Imports Talledex.UAU.Repositorio

''' <summary>
''' Rules of the service contracts (table Contratos).
''' </summary>
Public Class GerContratos
    Implements IDisposable

    ''' <summary>
    ''' Loads the contract of the given company and number; RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarContratoPorChave(ByVal empresa As Short, ByVal contrato As Integer) As Contratos
        Dim objContratos As New Contratos
        objContratos.LoadByPrimaryKey(contrato, empresa)
        Return objContratos
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
