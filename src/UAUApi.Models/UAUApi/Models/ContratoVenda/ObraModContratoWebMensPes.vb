' Seven-property record with no behavior, and the info payload of
' CriarVinculoMensagemPessoaModeloContratoObraRequest.
Namespace UAUApi.Models.ContratoVenda
    Public Class ObraModContratoWebMensPes

        Public Property empresa_ocmp As Int16
        Public Property obra_ocmp As String
        Public Property nummcw_ocmp As Integer
        Public Property tipocli_ocmp As Byte
        ''' <summary>
        ''' Int16 here, while ObraModContratoWebMensProd declares its numtexto_ocmp as Integer.
        ''' </summary>
        Public Property numtexto_ocmp As Int16
        Public Property usrcad_ocmp As String
        ''' <summary>
        ''' Non-nullable Date, so an unset value reads as Date.MinValue.
        ''' </summary>
        Public Property datacad_ocmp As Date

    End Class
End Namespace
