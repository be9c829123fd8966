' Plain request models with only auto-implemented properties and no behaviour.
' GerarPDFExtratoClienteRequest is the only class here that uses the Required attributes imported
' above.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ExtratoDoCliente
    Public Class RetornaEmpreendimentosCliRequest

        Public Property cod_pes As Int32
        Public Property usuario As String
        Public Property tipo_usuario As Integer

    End Class


    ''' <summary>
    ''' Together with the next two classes, identifies a sale by empresa and num_venda as Int32 and
    ''' obra as String.
    ''' </summary>
    Public Class ConsultarItensVendaRequest

        Public Property empresa As Int32
        Public Property obra As String
        Public Property num_venda As Int32

    End Class

    Public Class ConsultarDadosDemonstrativoPagtoClienteRequest
        Public Property empresa As Int32
        Public Property obra As String
        Public Property num_venda As Int32
        Public Property tipos_parc As String
        ''' <summary>
        ''' Being a Byte, the ordering code is limited to 0 through 255.
        ''' </summary>
        Public Property tipo_ordenacao As Byte
        Public Property mostrara_pagas As Boolean
        Public Property princ_juros As Boolean
        Public Property descontopor_adiantamento As Boolean
        Public Property valor_antecipado As Boolean
        Public Property nome_fantasia As Boolean
        Public Property ocultapref_custas As Boolean
        ''' <summary>
        ''' If the caller never sets dataCalculo, it keeps DateTime.MinValue.
        ''' </summary>
        Public Property dataCalculo As DateTime
        Public Property exibirDataDeposito As Boolean
    End Class

    Public Class ConsultarSaldoCessoesDireitoAnterioresRequest
        Public Property empresa As Int32
        Public Property obra As String
        Public Property num_venda As Int32
    End Class

    Public Class GravarAtendAutomaticoRequest
        ''' <summary>
        ''' Unlike the classes above, empresa and num_venda are strings here, so no numeric
        ''' conversion applies.
        ''' </summary>
        Public Property empresa As String
        Public Property obra As String
        Public Property num_venda As String
    End Class

    Public Class GerarPDFExtratoClienteRequest

        ''' <summary>
        ''' Required only fails on Nothing or on blank strings. A missing Int32 or Date still
        ''' arrives as 0 or Date.MinValue and passes, so obra is the only field that can fail when
        ''' absent.
        ''' </summary>
        <Required>
        Public Property empresa As Int32
        <Required>
        Public Property obra As String
        <Required>
        Public Property numVenda As Int32
        Public Property tipoOrdenacao As Byte
        Public Property valorAntecipado As Boolean
        Public Property dataProrrogacao As Boolean
        Public Property ocultarPersonalizacao As Boolean
        Public Property ocultarUsuario As Boolean
        <Required>
        Public Property dataCalculo As Date
        Public Property residuoIraComporValorTotal As Boolean

    End Class

End Namespace
