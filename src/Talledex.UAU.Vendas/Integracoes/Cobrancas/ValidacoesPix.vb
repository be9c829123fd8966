' Validates two Pix prerequisites: that a bank code belongs to a fixed list, and that a Pix charge
' parameter record exists for a company and charge standard. The class is COM-visible. Each
' instance builds its own bank list in the constructor, so both checks work right after creation.
Imports Talledex.UAU.Repositorio
Namespace Integracoes.Cobrancas

' Funções para validar procedimentos relacionados ao recebimento via PIX
<ComClass()>
Public Class ValidacoesPix

    ' Bancos preparados para emitir PIX
    Private ListasBancos As New List(Of BancoPix)

    Public Sub New()
        ListaBancosPix()
    End Sub

    ''' <summary>
    ''' Fills the list with six code-and-name pairs. The numeric codes are stored as strings because
    ''' codigoBanco is a String.
    ''' </summary>
    Private Sub ListaBancosPix()
        With ListasBancos
            .Add(New BancoPix() With {
                .codigoBanco = 341,
                .nomeBanco = "Itaú"
            })

            .Add(New BancoPix() With {
                .codigoBanco = 756,
                .nomeBanco = "Sicoob"
            })

            .Add(New BancoPix() With {
                .codigoBanco = 237,
                .nomeBanco = "Bradesco"
            })

            .Add(New BancoPix() With {
                .codigoBanco = 246,
                .nomeBanco = "ABC"
            })

            .Add(New BancoPix() With {
                .codigoBanco = 208,
                .nomeBanco = "BTG Pactual"
            })

            .Add(New BancoPix() With {
                .codigoBanco = 444,
                .nomeBanco = "Trinus"
            })
        End With

    End Sub

    ' Valida se o banco selecionado emite o pix
    Public Function ValidaBancoEmitePix(banco As String, ByRef msg As String) As Boolean

        ' Matches the code as a plain string, so '341' matches but '0341' does not. On failure,
        ' msg is replaced by the text plus every bank name joined by commas. On success, msg is
        ' left untouched.
        If ListasBancos.Where(Function(x) x.codigoBanco = banco).Count > 0 Then
            Return True
        Else
            msg = "O banco selecionado não está na lista de bancos autorizados para emissão pix. " _
                & "Os bancos autorizados são: "
            msg = msg & String.Join(",", ListasBancos.Select(Function(x) x.nomeBanco))
            Return False
        End If
    End Function

    ' Valida Padrão de Cobrança Pix
    Public Function ValidaPadraoCobrancaPix(numPadraoCobranca As Integer, empresa As Integer) As Boolean
        Dim validaPadraction As New PixParametroCob

        ' Loads by the (empresa, numPadraoCobranca) key; any loaded row counts as a valid
        ' standard.
        validaPadraction.LoadByPrimaryKey(empresa, numPadraoCobranca)

        If validaPadraction.RowCount > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
