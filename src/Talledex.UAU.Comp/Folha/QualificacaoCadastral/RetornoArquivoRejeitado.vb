' Defines the indicator set for a rejected cadastral-qualification return file. It holds six
' CampoRetorno entries numbered 0 to 5, each with "Ok" first and a rejection reason second.
' ListagemRetorno exposes them in that numeric order, and the constructor fills the inherited
' type, message and success fields.
Imports System.Runtime.InteropServices

Namespace Folha.QualificacaoCadastral
    <ComVisible(False)>
    Public Class RetornoArquivoRejeitado
        Inherits RetornoArquivo

        Public Sub New(TipoArquivo As TipoArquivo, MensagemRetorno As String)
            _TipoArquivo = TipoArquivo
            _MensagemRetorno = MensagemRetorno
            _Sucesso = True
        End Sub

        Public ReadOnly Property CPF_INV As CampoRetorno
            Get
                ' The numbering differs from RetornoArquivoProcessado: here CPF_INV is 0 and
                ' NIS_INV is 1, the reverse of the processed file. An integer therefore means
                ' different fields in the two classes.
                Return New CampoRetorno(0, New ArrayList From {"Ok", "CPF inconsistente"})
            End Get
        End Property

        Public ReadOnly Property NIS_INV As CampoRetorno
            Get
                Return New CampoRetorno(1, New ArrayList From {"Ok", "NIS inconsistente"})
            End Get
        End Property

        Public ReadOnly Property NOME_INV As CampoRetorno
            Get
                Return New CampoRetorno(2, New ArrayList From {"Ok", "NOME inconsistente"})
            End Get
        End Property

        Public ReadOnly Property DN_INV As CampoRetorno
            Get
                Return New CampoRetorno(3, New ArrayList From {"Ok", "Data nascimento inconsistente"})
            End Get
        End Property

        Public ReadOnly Property SEPARADOR As CampoRetorno
            Get
                Return New CampoRetorno(4, New ArrayList From {"Ok", "SEPARADOR INVÁLIDO."})
            End Get
        End Property

        Public ReadOnly Property REG_DESFORMATADO As CampoRetorno
            Get
                Return New CampoRetorno(5, New ArrayList From {"Ok", "Formatação inválida."})
            End Get
        End Property

        Public Overrides ReadOnly Property ListagemRetorno As List(Of CampoRetorno)
            Get
                ' The list has six entries whose positions 0 to 5 match their own integers. A
                ' fresh list and fresh entries are built on every read.
                Return New List(Of CampoRetorno) From {CPF_INV, NIS_INV, NOME_INV,
                    DN_INV, SEPARADOR, REG_DESFORMATADO}
            End Get
        End Property
    End Class
End Namespace
