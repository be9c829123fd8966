'''<summary>
''' Recibo do Pagador
'''</summary>
<ComClass()>
Public Class ReciboPagador
    Implements BoletoRegistroOnLine.Registros.Interface.IReciboPagador

#Region " ATRIBUTOS "

    ''' <summary>
    ''' Free text held as given, with no length limit or trimming applied here.
    ''' </summary>
    Public Property Mensagem As String Implements BoletoRegistroOnLine.Registros.Interface.IReciboPagador.Mensagem

#End Region

    Public Sub Dispose() Implements BoletoRegistroOnLine.Registros.Interface.IReciboPagador.Dispose

        ' Only suppresses finalization, so Mensagem keeps its value afterwards.
        GC.SuppressFinalize(Me)

    End Sub

End Class
