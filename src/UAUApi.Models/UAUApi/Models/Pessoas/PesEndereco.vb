' Holds one address of a person, with a street, district, city, state, postal code, number and
' complement. It also carries optional numeric references and employer fields. CodPes_pend and
' Tipo_pend carry Required; every other property is optional.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    Public Class PesEndereco
        ''' <summary>
        ''' Required is applied to CodPes_pend and Tipo_pend, which together with the other fields
        ''' describe the person's address.
        ''' </summary>
        <Required>
        Public Property CodPes_pend As Integer
        <Required>
        Public Property Tipo_pend As Byte
        Public Property Endereco_pend As String
        Public Property Bairro_pend As String
        Public Property Cidade_pend As String
        Public Property UF_pend As String
        Public Property CEP_pend As String
        Public Property NumEnd_pend As String
        Public Property ComplEndereco_pend As String
        Public Property ReferEnd_pend As String
        Public Property Proprio_pend As Byte?
        Public Property NumCid_pend As Integer?
        Public Property NumBrr_pend As Integer?
        Public Property NumLogr_pend As Integer?
        Public Property CodEmp_pend As Integer?
        Public Property NomeEmp_pend As String
        Public Property TipoEndEmp_pend As Byte?

    End Class
End Namespace
