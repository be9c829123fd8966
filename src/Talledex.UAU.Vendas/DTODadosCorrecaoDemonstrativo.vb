''' <summary>
''' Carries eight correction settings for a statement: six Byte values and two Integer values, with
''' no validation or derived logic. Dispose releases nothing and only sets the internal flag, so
''' reading the values after disposal still works.
''' </summary>
Public Class DTODadosCorrecaoDemonstrativo : Implements IDisposable

    Public Property reajusteNaoMensal As Byte
    Public Property gerarResiduo As Byte
    Public Property comPlanoIdx As Byte
    Public Property zerarCorrecaoNegativa As Byte
    Public Property reatrocaoIdx As Integer
    Public Property frequenciaReajuste As Integer
    Public Property correcaoProrata As Byte
    Public Property correcaoCrescente As Byte

#Region " IDisposable Support "

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)

        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If

        Me.disposedValue = True

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
