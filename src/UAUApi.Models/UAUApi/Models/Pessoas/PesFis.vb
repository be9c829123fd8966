' Holds the individual-person data attached to a person code. This covers job and admission data,
' marital status, identity document, sex, nationality, parents and their dates, and birthplace
' codes. It also covers tax indicators and a nested income amount. Only cod_pf carries Required;
' every other property is a nullable value or a string.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Pessoas
    Public Class PesFis
        <Required>
        Public Property cod_pf As Integer
        Public Property lotacao_pf As String
        Public Property cargo_pf As String
        Public Property dtadm_pf As Date?
        Public Property corresp_pf As Byte?
        Public Property estciv_pf As Byte?
        Public Property doc_pf As String
        Public Property tdoc_pf As String
        Public Property dtdoc_pf As Date?
        Public Property sexo_pf As Byte?
        Public Property nacion_pf As String
        Public Property numdep_pf As Byte?
        Public Property pai_pf As String
        Public Property dtpai_pf As Date?
        Public Property mae_pf As String
        Public Property dtmae_pf As Date?
        Public Property naturalid_pf As String
        Public Property codnacao_pf As String
        Public Property codgrau_pf As String
        Public Property codraca_pf As String
        Public Property codsmil_pf As String
        Public Property ufnasc_pf As String
        Public Property cidadenat_pf As Integer?
        Public Property fatorrh_pf As String
        Public Property regcasamento_pf As Byte?
        Public Property cdi_pf As String
        Public Property numpro_pf As Integer?
        ''' <summary>
        ''' Nullable Boolean, so a stable-union flag can be true, false or unset.
        ''' </summary>
        Public Property uniaoestavel_pf As Boolean?
        Public Property detalhanacao_pf As Byte?
        Public Property codnacaoorigem_pf As String
        Public Property codmunicnasc_pf As Integer?
        Public Property indicativofiscal_pf As Integer?
        Public Property formatributacao_pf As String
        ''' <summary>
        ''' Refers to the nested Renda type, which keeps the income currency and amount together. It
        ''' may be Nothing.
        ''' </summary>
        Public Property renda_pf As Renda

        Public Class Renda

            Public Property moeda_renda_pf As String
            ''' <summary>
            ''' Nullable Decimal, so an income amount can be left unset, separately from the
            ''' currency string.
            ''' </summary>
            Public Property valor_renda_pf As Decimal?
        End Class

    End Class
End Namespace
