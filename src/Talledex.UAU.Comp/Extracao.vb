''' <summary>
''' Three plain property bags. Extracao describes an extraction through its query, schedule,
''' destination and company, and holds ColunasIncremento column/value pairs. RetornoExtracao wraps
''' one Extracao together with a token.
''' </summary>
Public Class Extracao
    Public Property query() As String

    Public Property cod_extracao() As Integer

    Public Property proxima_execucao() As DateTime

    Public Property frequencia() As Integer

    Public Property nome() As String

    ''' <summary>
    ''' The array is Nothing until assigned.
    ''' </summary>
    Public Property colunas_incremento() As ColunasIncremento()

    Public Property resultado() As String

    Public Property destino() As String

    Public Property empresa() As Integer
End Class
Public Class ColunasIncremento
    Public Property coluna() As String

    Public Property valor() As String
End Class
Public Class RetornoExtracao
    Public Property extracao() As Extracao

    Public Property token() As String
End Class
