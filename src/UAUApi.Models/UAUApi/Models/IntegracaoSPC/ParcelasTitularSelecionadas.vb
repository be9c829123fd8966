' Describes one selected parcela with its numbers, value, dates and status; instances travel in
' the array of EnviarRemessaSPCRequest. Most fields are auto-properties, while NomeTitular reads
' and writes a private backing property.
Namespace UAUApi.Models.IntegracaoSPC
Public Class ParcelasTitularSelecionadas


    Public Property NumSPC As Integer
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property NumVen As Integer
    Public Property TipoPar As String
    Public Property numParc As Integer
    Public Property NumParcGer As Integer
    Public Property ValParc As Double
    Public Property CodPes As Integer
    Public Property DataVenc As Date
    Public Property UsrCad As String
    Public Property DataCad As Date
    Public Property Status As String
    Public Property UsrBaixa As String
    ''' <summary>
    ''' DataBaixa is a String rather than a Date, so it can be Nothing or hold text.
    ''' </summary>
    Public Property DataBaixa As String
    Public Property DataCadVenda As Date
    Private Property NomeTitularValue As String

    ''' <summary>
    ''' NomeTitular forwards to NomeTitularValue with no checks, so it behaves like an
    ''' auto-property.
    ''' </summary>
    Public Property NomeTitular As String
        Get
            Return NomeTitularValue
        End Get
        Set(value As String)
            NomeTitularValue = value
        End Set
    End Property
End Class
End Namespace
