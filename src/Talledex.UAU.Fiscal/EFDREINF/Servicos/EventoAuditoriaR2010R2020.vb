' Holds one audit row as plain auto-implemented properties with no logic, so every value and any
' agreement between values comes from whatever code fills the object.
Namespace EFDREINF.Servicos
Public Class EventoAuditoriaR2010R2020

    Public Property empresaEscr As Integer?
    Public Property Obra As String
    Public Property Estabelecimento As String
    Public Property CNO As String
    Public Property Processo As Integer?
    ''' <summary>
    ''' Non-nullable Decimal amounts read 0 when never assigned, so an unset amount looks the same
    ''' as a real zero; the Integer? and Short? keys stay Nothing instead.
    ''' </summary>
    Public Property ValINSSDoc As Decimal
    Public Property ValINSSProc As Decimal
    Public Property ValINSSREINF As Decimal
    ''' <summary>
    ''' Stored as given: nothing here derives it from ValINSSDoc or ValINSSProc, so it only matches
    ''' them if the code that fills the object computes it that way.
    ''' </summary>
    Public Property DifDocProc As Decimal
    Public Property AliqINSS As String
    Public Property DesFolha As String
    Public Property StatusProc As String
    Public Property NFExtemporanea As String
    Public Property ValDoc As Decimal
    Public Property NumDoc As String
    Public Property Especie As String
    ''' <summary>
    ''' Dates are kept as String here, unlike the Date? fields of EventoAuditoriaR4010R4020, so
    ''' parsing and format are left to the caller.
    ''' </summary>
    Public Property DtEmissao As String
    Public Property DtEntrada As String
    Public Property Fornecedor As Integer?
    Public Property NomeFornecedor As String
    Public Property CNPJFornecedor As String
    Public Property CodServicoREINF As String
    Public Property ServicoREINF As String
    Public Property NumEvento As Nullable(Of Decimal)
    Public Property Recibo As String
    Public Property Empresa As Short?
    Public Property Situacao As String
    Public Property DataEnvio As String
    Public Property StatusNF As String
    ''' <summary>
    ''' Plain Short, so it reads 0 when never assigned rather than Nothing.
    ''' </summary>
    Public Property UltimoDiaEnvio As Short

End Class
End Namespace
