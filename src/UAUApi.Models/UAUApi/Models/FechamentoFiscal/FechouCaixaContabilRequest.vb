' Carries two dates, two Byte type codes and an Int32 company code for a closing check.
Namespace UAUApi.Models.FechamentoFiscal
    Public Class FechouCaixaContabilRequest
        Public Property data_fechamento As DateTime
        Public Property tipo_fechamento As Byte
        Public Property codigo_empresa As Int32
        Public Property data_anterior As Date
        Public Property tipofechamento_contabilidade As Byte
    End Class
End Namespace
