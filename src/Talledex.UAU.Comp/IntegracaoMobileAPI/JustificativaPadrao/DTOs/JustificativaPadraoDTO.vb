' Holds Num_jp, Descricao_jp and DescTipoJustificativa as plain strings; no annotation or JSON
' attribute from the imported namespaces is applied to them.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.SqlTypes
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters

Namespace IntegracaoMobileAPI.JustificativaPadrao.DTOs

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JustificativaPadraoDTO

        Public Property Num_jp As String
        Public Property Descricao_jp As String
        Public Property DescTipoJustificativa As String

    End Class

End Namespace
