' Eight-property record with no behavior, carried as info by
' CriarVinculoMensagemProdutoModeloContratoObraRequest.
Namespace UAUApi.Models.ContratoVenda
    Public Class ObraModContratoWebMensProd

        Public Property empresa_ocmp As Int16

        Public Property obra_ocmp As String

        Public Property nummcw_ocmp As Integer

        Public Property numprod_ocmp As Integer

        Public Property tipodoc_ocmp As Byte

        ''' <summary>
        ''' Integer, unlike the Int16 numtexto_ocmp in ObraModContratoWebMensPes and the Int16
        ''' mensagem in ExcluirVinculosModeloContratoMensagemProdutoRequest.
        ''' </summary>
        Public Property numtexto_ocmp As Integer

        Public Property usrcad_ocmp As String

        ''' <summary>
        ''' Non-nullable Date, so when unset it holds Date.MinValue.
        ''' </summary>
        Public Property datacad_ocmp As Date


    End Class
End Namespace
