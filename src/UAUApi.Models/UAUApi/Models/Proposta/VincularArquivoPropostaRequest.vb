' Carries the file bytes, nome_arquivo, proposta and usuario, and marks only arquivo and proposta
' as Required.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Proposta
Public Class VincularArquivoPropostaRequest
    <Required>
    Public Property arquivo As Byte()
    Public Property nome_arquivo As String
    ''' <summary>
    ''' An omitted proposta arrives as 0, and Required accepts it, because an Integer is never
    ''' Nothing.
    ''' </summary>
    <Required>
    Public Property proposta As Integer
    Public Property usuario As String
End Class
End Namespace
