''' <summary>
''' Mutable bag of auto-properties passed as one object: a user string, several Boolean switches,
''' keys from Empresa (a Short) through Item, a month date and message strings. Nothing is
''' validated. Unset Booleans are False, numbers are 0, strings are Nothing and Mes is
''' Date.MinValue.
''' </summary>
Public Class ParamExclusaoFechamentoMes

    Public Property Usuario As String
    Public Property ValidarPermissao As Boolean
    Public Property BuscarMes As Boolean
    Public Property AlterarMesPl As Boolean
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property Processo As Integer
    Public Property Contrato As Integer
    Public Property Produto As Integer
    Public Property Servico As String
    Public Property Item As String
    Public Property Mes As Date
    Public Property MensagemEvento As String
    Public Property OrigemEV As String
    Public Property FechandoMes As Boolean
    Public Property MensagemRetorno As String
    Public Property ValidarPermFechamentoAutomatico As Boolean
    Public Property ProgramaSemPermissao As String

End Class
