' Validates a payment process through one shared entry point that hands every argument, unchanged
' and in the same order, to a new GerValidacoesProcessoPagamento instance and returns its Boolean
' result.
Imports Talledex.UAU.Obras

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios

    Public Class ProcPagamento

        ''' <summary>
        ''' Callers need no instance. Omitted optional arguments reach the validator with these
        ''' defaults: zero document type and margin, empty closing month and item, and True for
        ''' item-installment validation.
        ''' </summary>
        Public Shared Function ValidaProcPagamento(ByVal bytOpcao As Byte,
                                            ByVal lngEmpresa As Long,
                                            ByVal lngNumeroProc As Long,
                                            ByVal strObra As String,
                                            ByRef strMensagem As String,
                                            Optional intTipoDocProc As Integer = 0,
                                            Optional blnProcNovoAcompEnt As Boolean = False,
                                            Optional blnMedicao As Boolean = False,
                                            Optional ByVal strMesFechamento As String = "",
                                            Optional dblMargemValidacao As Double = 0,
                                            Optional strItemProcesso As String = "",
                                            Optional ByVal blnValidarItemParcela As Boolean = True,
                                            Optional ByVal blnAlterouTotalItem As Boolean = False) As Boolean
            Try
                ' A new validator is built on each call, so no state is kept between validations.
                Dim camadaGerVal As New GerValidacoesProcessoPagamento
                ' strMensagem is passed on as received, so a message set by the validator reaches
                ' the caller only if that parameter is ByRef there too.
                Return camadaGerVal.ValidarProcPagamento(bytOpcao, lngEmpresa, lngNumeroProc, strObra, strMensagem, intTipoDocProc, blnProcNovoAcompEnt, blnMedicao,
                                                         strMesFechamento, dblMargemValidacao, strItemProcesso, blnValidarItemParcela, blnAlterouTotalItem)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class

End Namespace
