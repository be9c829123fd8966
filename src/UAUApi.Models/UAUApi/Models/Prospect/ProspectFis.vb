' Holds one prospect's ProspectFis record as nullable properties with no logic, so any field may
' be Nothing.
Namespace UAUApi.Models.Prospect
Public Class ProspectFis
    Public Property numeroProspect As Integer?
    Public Property sexo As Byte?
    Public Property estadoCivil As Byte?
    Public Property regimeDeBens As Byte?
    Public Property nomeMae As String
    Public Property nomePai As String
    Public Property numeroProfissao As Integer?
    ''' <summary>
    ''' Double? is binary floating point, so a value like 0.1 isn't stored exactly. The currency is
    ''' kept apart as text in moedaRenda.
    ''' </summary>
    Public Property valorRenda As Double?
    Public Property moedaRenda As String
    Public Property cargo As String
    Public Property codigoNacionalidade As String
    ''' <summary>
    ''' Each of the two personal references is three flat strings, so adding a third reference means
    ''' adding new properties.
    ''' </summary>
    Public Property referenciaPessoal1 As String
    Public Property referenciaPessoal1DDD As String
    Public Property referenciaPessoal1Telefone As String
    Public Property referenciaPessoal2 As String
    Public Property referenciaPessoal2DDD As String
    Public Property referenciaPessoal2Telefone As String
    Public Property numeroNaturalidade As Integer?
    Public Property uniaoEstavel As Boolean?
End Class
End Namespace
