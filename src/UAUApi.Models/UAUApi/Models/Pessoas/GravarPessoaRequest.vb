' Input for saving a person: the Pessoas record, optional PesFis and PesJur data, documents, three
' addresses and phone data. Phone data travel as JSON text in dspes_tel_json and become a DataSet
' only on the first call to dspes_tel.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.Data

Namespace UAUApi.Models.Pessoas
<Validator(GetType(GravarPessoaRequestValidation))>
Public Class GravarPessoaRequest

    Public Property nao_validar_campos_obrigatorios As Boolean

    <Required> Public Property info_pes As Pessoas
    Public Property info_pesfis As PesFis
    Public Property infopes_jur As PesJur

    Private dspes_telValue As DataSet

    Public Function dspes_tel() As DataSet
        ' Decoded once; clearing the JSON afterwards means a later serialization of this object
        ' sends an empty dspes_tel_json.
        If dspes_telValue Is Nothing AndAlso Not String.IsNullOrEmpty(dspes_tel_json) Then
            dspes_telValue = JsonConvertCustom.DeserializeDataSet(dspes_tel_json)
            dspes_tel_json = String.Empty
        End If
        Return dspes_telValue
    End Function

    ''' <summary>
    ''' Keeps the JSON and the cached DataSet in step; passing Nothing clears both.
    ''' </summary>
    Public Sub dspes_tel_add(data As DataSet)
        If data IsNot Nothing Then
            dspes_tel_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            dspes_tel_json = String.Empty
        End If
        dspes_telValue = data
    End Sub

    Public Property dspes_tel_json As String
    Public Property infopes_doc As PessoasDoc

    Public Property info_pesendereco_principal As PesEndereco
    Public Property infopesendereco_cobranca As PesEndereco
    Public Property infopesendereco_comercial As PesEndereco

End Class


End Namespace
