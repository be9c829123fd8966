''' <summary>
''' Builds the three kinds of fixed-width records of a CEF automatic-debit file as plain strings: a
''' header starting with "A", one detail per debit starting with "E" and a trailer starting with
''' "Z". The methods share no state, so the caller writes the header first, then the details, then
''' the trailer. The caller must also count the records and sum the amounts itself to pass them to
''' the trailer. Amounts are written in cents, zero-padded, with no decimal separator.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class LayoutsBancarios
#Region "Funções auxiliares"
    ''' <summary>
    ''' convenio and contaEmpresa are inserted without truncation. contaEmpresa is not padded
    ''' either, so the caller must supply it at the exact width the layout needs.
    ''' </summary>
    Public Function RegistroHeaderCefDebitoAutomatico(ByVal convenio As String, ByVal nomeEmpresa As String, ByVal numeroSequencial As Integer, ByVal arquivoEmTeste As Boolean, ByVal contaEmpresa As String) As String

        Dim layout As String = String.Empty
        Dim indicativoEmTeste As Char

        Try
            ' The same T or P flag is written twice in a row near the end of the header.
            If arquivoEmTeste Then
                indicativoEmTeste = "T"c
            Else
                indicativoEmTeste = "P"c
            End If

            ' Forces the name to exactly 20 characters. A Nothing name throws here.
            If nomeEmpresa.Length > 20 Then
                nomeEmpresa = nomeEmpresa.Substring(0, 20)
            Else
                nomeEmpresa = nomeEmpresa.PadRight(20)
            End If

            ' The generation date comes from the local clock at call time, not from any argument.
            ' convenio is padded to 20 characters, but a longer value widens the whole record.
            layout = "A" + "1" _
                     + convenio.ToUpper.PadRight(20) _
                     + nomeEmpresa.ToUpper _
                     + "104" _
                     + "CAIXA".PadRight(20) _
                     + Date.Now.ToString("yyyyMMdd") _
                     + numeroSequencial.ToString("D6") _
                     + "04" _
                     + "DEB AUTOMAT".PadRight(17) _
                     + contaEmpresa _
                     + indicativoEmTeste _
                     + indicativoEmTeste _
                     + Space(27) _
                     + StrDup(6, "0") _
                     + Space(1)

        Catch ex As Exception
            Throw
        End Try

        Return layout
    End Function

    Public Function RegistroDetalheCefDebitoAutomatico(ByVal identificacaoClienteEmpresa As String, ByVal agencia As String, ByVal identificacaoClienteBanco As String, ByVal dataDeVencimento As DateTime, ByVal valor As Double, ByVal nossoNumero As String, ByVal numSequencialRegistro As Int16, ByVal codigoDoMovimento As String) As String

        Dim layout As String

        Try
            ' Converts to cents. Convert.ToInt64 rounds to nearest, so 0.29*100
            ' (28.999999999999996) becomes 29. For example, 123.45 becomes "000000000012345".
            valor = valor * 100

            ' Text fields are padded but never truncated, so an over-long client id, agency or
            ' nossoNumero shifts every later field. agencia is zero-filled on the left, so "12"
            ' becomes "0012". numSequencialRegistro is written twice, around eight blanks.
            layout = "E" _
                      + identificacaoClienteEmpresa.ToUpper.PadRight(25) _
                      + agencia.PadLeft(4, "0"c) _
                      + identificacaoClienteBanco.ToUpper.PadRight(14) _
                      + dataDeVencimento.ToString("yyyyMMdd") _
                      + Convert.ToInt64(valor).ToString("D15") _
                      + "03" _
                      + nossoNumero.PadRight(60) _
                      + numSequencialRegistro.ToString("D6") _
                      + Space(8) _
                      + numSequencialRegistro.ToString("D6") _
                      + codigoDoMovimento

        Catch ex As Exception
            Throw
        End Try

        Return layout
    End Function

    Public Function RegistroTrailerCefDebitoAutomatico(ByVal totalDeRegistros As Int16, ByVal valorTotalDoArquivo As Double) As String

        Dim layout As String = String.Empty

        Try
            ' Same cents conversion, padded to 17 digits.
            valorTotalDoArquivo = valorTotalDoArquivo * 100

            ' The field after the blanks is the total minus one. For example, totalDeRegistros 5
            ' gives "000005" and then "000004", so the caller's count decides both fields.
            layout = "Z" _
                + totalDeRegistros.ToString("D6") _
                + Convert.ToInt64(valorTotalDoArquivo).ToString("D17") _
                + Space(119) _
                + (totalDeRegistros - 1).ToString("D6") _
                + "0"

        Catch ex As Exception
            Throw
        End Try

        Return layout
    End Function

#End Region

End Class
