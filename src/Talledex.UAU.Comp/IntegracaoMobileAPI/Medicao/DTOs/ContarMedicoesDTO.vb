' Wraps a count in a single Quantidade property, typed as a string rather than a number.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.SqlTypes
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters

Namespace IntegracaoMobileAPI.Medicao.DTOs
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ContarMedicoesDTO
        Public Property Quantidade As String

    End Class
End Namespace
