Namespace Boletos

''' <summary>
''' Métodos gerais dos leiautes de boleto.
''' </summary>
Public Class BoletosMetodosGerais

    ''' <summary>
    ''' Writes numero in base 36 (digits 0-9, then A-Z), padded with zeros on the left to tamanho
    ''' characters.
    ''' </summary>
    Public Shared Function ConverterNumeroEmAlfaNumerico(numero As Long, tamanho As Integer) As String
        Const digitos As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim retorno As String = String.Empty

        Do
            retorno = digitos(CInt(numero Mod 36)) & retorno
            numero \= 36
        Loop While numero > 0

        Return retorno.PadLeft(tamanho, "0"c)
    End Function

End Class

End Namespace
