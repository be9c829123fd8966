''' <summary>
''' Declares a log status enum numbered 1 to 3, so its default value 0 names no member, and the
''' contract for one task log entry.
''' </summary>
Public Enum StatusExecucaolog
    sucesso = 1
    atencao = 2
    erro = 3
End Enum

Public Interface ILogExecucaoTarefa
    Property Acao As String
    Property Chave As String
    Property ArquivoDetalhe As String
    Property DataFim As Date
    Property DataHoraLog As Date
    Property DataInicio As Date
    Property Nome As String
    Property Status As String
    ''' <summary>
    ''' Redeclaring ToString makes it an interface member that every implementer must supply.
    ''' </summary>
    Function ToString() As String
End Interface
