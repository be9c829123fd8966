' Holds boleto helpers exposed to COM: a check of whether a bank's CNAB setup allows the assignor
' to be changed, and the recording of a hybrid boleto's PIX data in the BoletoHibrido table.
' GravarQrCodeBoletoHibrido builds its INSERT as literal SQL text, with ValorNumericoSql choosing
' for each numeric-looking field whether it is written bare or quoted. The statement is then run
' through a Repositorio.Boleto instance that is disposed right after.
Imports System.Data.SqlClient
Imports System.Text
Imports C1.C1Excel
Imports Talledex.UAU.Comp.Cobranca
Imports Talledex.UAU.Repositorio.Entidades
Imports Talledex.UAU.Comp.Prestacao
Imports Talledex.UAU.Comp.Pessoas
Imports system.IO
Imports Talledex.UAU.Api.Client
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Comp.Comum

Namespace Boletos

    <ComClass()>
    Partial Public Class GerBoleto : Implements IDisposable
        Const BancoItau As Short = 341
        Const BancoSantander As Short = 33
        Dim disposed As Boolean = False
        Private Const ITEMCFG_BOLETOSENHA As String = "ConfGeral"
        Private Const CONFIGURACAOCFG_BOLETOSENHA_USASENHA As String = "WUsaSenhaBoleto"
        Private Const CONFIGURACAOCFG_BOLETOSENHA_FORMATONOME As String = "WFormatoSenhaBoletoNome"
        Private Const CONFIGURACAOCFG_BOLETOSENHA_FORMATOCPF As String = "WFormatoSenhaBoletoCpf"

        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only sets the disposed flag, and only when called from Dispose() with disposing True;
        ''' any later call does nothing.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    Me.disposed = True
                End If
            End If
        End Sub

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds a new two-dimensional array of the given element type and copies the original's
        ''' elements into it in linear (row-major) order. Array.Copy throws if the original holds
        ''' more elements than linhas × colunas or if the element types can't be converted.
        ''' </summary>
        Private Function ArrayRedim(ByVal arrayOriginal As Array, ByVal tipo As Type, ByVal linhas As Integer, ByVal colunas As Integer) As Array
            Try
                Dim X As Array
                X = Array.CreateInstance(tipo, linhas, colunas)
                Array.Copy(arrayOriginal, X, arrayOriginal.Length)

                Return X
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' The order of the tests matters. Bank 756 with correspondent 1, and bank 444, return True
        ''' even when cedenteAlteracao is empty. Every other bank needs a non-empty value. For
        ''' example, 104 with tipoCNAB 4 gives True, but 104 with tipoCNAB 2 falls to the Select
        ''' Case, where it isn't listed, and gives False.
        ''' </summary>
        Public Function BancoPodeAlterarCedente(banco As Short, tipoCNAB As Byte, bancoCorrespondente As Short, cedenteAlteracao As String) As Boolean
            Try
                If banco = 756 AndAlso bancoCorrespondente = 1 Then
                    Return True
                ElseIf banco = 444 Then
                    Return True
                ElseIf String.IsNullOrEmpty(cedenteAlteracao) Then
                    Return False
                ElseIf banco = 104 AndAlso tipoCNAB = 4 Then
                    Return True
                ElseIf banco = 77 AndAlso tipoCNAB = 1 Then
                    Return True
                Else
                    Select Case banco
                        Case 33, 44, 212, 237, 246, 320, 341, 353, 422, 594, 612, 643, 756
                            Return True
                        Case Else
                            Return False
                    End Select
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Text fields have single quotes doubled and are wrapped in quotes. Numeric codes go
        ''' through ValorNumericoSql. dataCadastro is inserted verbatim, so the caller must pass an
        ''' expression that is already valid SQL.
        ''' </summary>
        Public Sub GravarQrCodeBoletoHibrido(banco As Integer, seuNumero As String, chaveEmissor As String, dataCadastro As String, usuarioCadastrado As String, codClienteDevedor As String, codEmpresaCredor As String, padraoCobranca As String, Optional pixCopiaCola As String = "", Optional txId As String = "")
            Try
                Dim _insertSqlBoletoHibrido As New StringBuilder
                ' With an empty pixCopiaCola, the PixCopiaCola_bhc column is left out of the
                ' INSERT, so the row gets the table's default for it.
                If pixCopiaCola <> "" Then
                    _insertSqlBoletoHibrido.Append(String.Format("INSERT INTO BoletoHibrido
                            (Banco_bhc, SeuNum_bhc, PixCopiaCola_bhc, ChavePixEmissor_bhc, DataCadastro_bhc, UsuarioCadastro_bhc, ClienteBol_bhc, EmpresaPixEmissor_bhc, NumPadraoCob__bhc, TxId_bhc)
                            VALUES
                            ({0}, {1}, '{2}', '{3}', {4}, '{5}', {6}, {7}, {8}, '{9}')",
                                           banco,
                                           ValorNumericoSql(seuNumero),
                                           Replace(pixCopiaCola, "'", "''"),
                                           Replace(chaveEmissor, "'", "''"),
                                           dataCadastro,
                                           Replace(usuarioCadastrado, "'", "''"),
                                           ValorNumericoSql(codClienteDevedor),
                                           ValorNumericoSql(codEmpresaCredor),
                                           ValorNumericoSql(padraoCobranca),
                                           Replace(txId, "'", "''")))
                Else
                    _insertSqlBoletoHibrido.Append(String.Format("INSERT INTO BoletoHibrido
                            (Banco_bhc, SeuNum_bhc, ChavePixEmissor_bhc, DataCadastro_bhc, UsuarioCadastro_bhc, ClienteBol_bhc, EmpresaPixEmissor_bhc, NumPadraoCob__bhc, TxId_bhc)
                            VALUES
                            ({0}, {1}, '{2}', {3}, '{4}', {5}, {6}, {7}, '{8}')",
                                                   banco,
                                                   ValorNumericoSql(seuNumero),
                                                   Replace(chaveEmissor, "'", "''"),
                                                   dataCadastro,
                                                   Replace(usuarioCadastrado, "'", "''"),
                                                   ValorNumericoSql(codClienteDevedor),
                                                   ValorNumericoSql(codEmpresaCredor),
                                                   ValorNumericoSql(padraoCobranca),
                                                   Replace(txId, "'", "''")))
                End If

                Using _boleto As New Talledex.UAU.Repositorio.Boleto
                    ' The statement runs as plain command text, with no parameters.
                    _boleto.ExecuteSql(_insertSqlBoletoHibrido.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                End Using

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' A value that parses as an invariant-culture decimal, with only an optional leading sign
        ''' and a decimal point, is returned unchanged and unquoted. Anything else becomes a quoted
        ''' string literal. For example, "-12.5" stays -12.5, while "12,5" or " 5" (comma or leading
        ''' space) become '12,5' and ' 5'.
        ''' </summary>
        Private Function ValorNumericoSql(valor As String) As String
            Dim numero As Decimal
            If Decimal.TryParse(valor, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                Return valor
            End If
            Return "'" & Replace(valor, "'", "''") & "'"
        End Function

    End Class
End Namespace
