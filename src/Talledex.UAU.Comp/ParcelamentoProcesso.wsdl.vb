''' <summary>
''' Two property bags exposed to COM with no logic of their own; ParcelamentoProcessoViewModel keeps
''' dataVencimento and numeroParcela as plain strings, so callers must format and parse them.
''' </summary>
<ComClass()>
Public Class ParcelamentoProcessoViewModel
    Public Property codigoEmpresa As Integer
    Public Property codigoObra As String
    Public Property codigoProcesso As Integer
    Public Property codigoOrigem As Byte
    Public Property valorProcesso As Double
    Public Property dataVencimento As String
    Public Property numeroParcela As String
    Public Property codigoObraRelatorioAdm As String
    Public Property numeroRelatorioAdm As String

End Class

<ComClass()>
Public Class ValorParcelaProcessoPagamento
    ''' <summary>
    ''' New Date() is midnight on 1 January of year 1, and both amounts start at zero until the
    ''' caller sets them.
    ''' </summary>
    Public Property mesDesembolso As Date = New Date()
    Public Property valPagarOriginal As Double = 0
    Public Property valPagarNovo As Double = 0
End Class
