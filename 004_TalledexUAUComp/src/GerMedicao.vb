Imports Talledex.UAU.Repositorio

''' <summary>
''' Rules of the contract measurements (table Medicoes).
''' </summary>
Public Class GerMedicao
    Implements IDisposable

    ''' <summary>
    ''' Loads the measurement of the given company, contract and number; RowCount is 0 when there is none.
    ''' </summary>
    Public Function ConsultarMedicaoPorChave(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer) As Medicoes
        Dim objMedicoes As New Medicoes
        objMedicoes.LoadByPrimaryKey(medicao, contrato, empresa)
        Return objMedicoes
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
