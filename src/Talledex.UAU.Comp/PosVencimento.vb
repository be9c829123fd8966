' Carries an action name and a count of days behind IPosVencimento for COM callers. Neither value
' is validated, so NumeroDias may be zero or negative.
Imports Talledex.UAU.BoletoRegistroOnLine.Registros

<ComClass()>
Public Class PosVencimento
    Implements [Interface].IPosVencimento

#Region " ATRIBUTOS "
    Public Property Acao As String Implements [Interface].IPosVencimento.Acao
    Public Property NumeroDias As Integer Implements [Interface].IPosVencimento.NumeroDias

#End Region

#Region " MÉTODOS "

    Public Sub Dispose() Implements [Interface].IPosVencimento.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
