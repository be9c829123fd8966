' Records one import's timestamp, whether it succeeded, and its message.
Namespace Importacao
Public Class LancFiscalLog
    Public Property data_importacao As DateTime
    Public Property sucesso As Boolean
    Public Property mensagem As String
End Class
End Namespace
