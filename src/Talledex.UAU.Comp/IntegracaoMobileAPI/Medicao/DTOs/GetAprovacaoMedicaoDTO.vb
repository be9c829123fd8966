' Carries one approval record in two strings, UsrAprov_apmed and DataAprov_apmed, so the approval
' date travels as text, not a Date.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.SqlTypes
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters

Namespace IntegracaoMobileAPI.Medicao.DTOs
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class GetAprovacaoMedicaoDTO
        Public Property UsrAprov_apmed As String
        Public Property DataAprov_apmed As String

    End Class
End Namespace
