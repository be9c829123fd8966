''' <summary>
''' Document type of a payment process (TipoDoc_Proc): 1 is a payment process and 18 payroll.
''' </summary>
Public Enum TIPO_DOCUMENTO
    PROCESSO_PAGAMENTO = 1
    FOLHA = 18
End Enum
