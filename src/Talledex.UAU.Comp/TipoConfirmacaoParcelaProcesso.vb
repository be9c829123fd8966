''' <summary>
''' Letters of an instalment's confirmations (Parc_Proc.Conf_Proc): Q marks the quantity as
''' validated.
''' </summary>
Public Class TipoConfirmacaoParcelaProcesso
    Public Const ValidarQtdade As String = "Q"
End Class
