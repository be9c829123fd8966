' Pairs a payment process key (company, obra code, process number) with its list of new Parcelas.
Imports System.Collections.Generic
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
Public Class ManutencaoParcelas
    <Required>
    Public Property codigoEmpresa As Integer
    <Required>
    Public Property codigoObra As String
    <Required>
    Public Property numeroProcesso As Integer
    ''' <summary>
    ''' Required rejects a missing list but accepts an empty one.
    ''' </summary>
    <Required>
    Public Property listaNovasParcelas As List(Of Parcelas)
End Class
End Namespace
