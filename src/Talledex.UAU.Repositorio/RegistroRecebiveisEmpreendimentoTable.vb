''' <summary>
''' Codes of Status_rre of RegistroRecebiveisEmpreendimento that the callers name.
''' </summary>
Public Class RegistroRecebiveisEmpreendimentoTable
    Public Enum RegistroRecebiveisEmpreendimentoStatus As Byte
        Aguardando_disponibilidade = 0
        Aguardando_formalizarcao = 1
    End Enum
End Class
