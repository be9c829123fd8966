' Checks every row of a recordset of incoming invoice data against the type, range and length
' limits of the target columns. One ResultadoExecucao is shared across all rows: it starts
' successful, and any failed check sets Sucesso to False and replaces Mensagem with that check's
' text. Because each failure assigns the message rather than appending to it, the message left at
' the end describes the last failing check of the last failing row. The cursor is moved back to
' the first row afterwards, so a caller can read the same recordset again.
Imports Talledex.UAU.Comp
Imports UAUADODB

Partial Public Class GerNotaFiscalEntrada

    '------------------------------------------------------------------------------------------------------------------
    ' FUNÇÃO..............: ValidaTipoDados()
    ' ARGUMENTOS..........: RecordSet Com Valores
    ' COMENTARIOS.........: Valida Tipo de dados nota fiscal
    '------------------------------------------------------------------------------------------------------------------
    Private Function ValidaTipoDados(rs As Recordset) As ResultadoExecucao

        Dim objResultadoExec As ResultadoExecucao = New ResultadoExecucao

        Try
            ' Success is assumed up front, and no check ever sets it back to True, so one failing
            ' field in any row makes the whole result fail.
            objResultadoExec.Sucesso = True

            With rs

                ' Rows are walked from the start, wherever the caller left the cursor.
                .MoveFirst()

                While Not (.EOF)

                    If Not (IsNumeric(.Fields("EMPRESA").Value.ToString())) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo EMPRESA '" & .Fields("EMPRESA").Value.ToString() & "' nao é numérico!" & vbCrLf
                    Else
                        ' The bound matches a smallint column, and only the upper limit is tested,
                        ' so a value such as -5 passes. For example, "40000" is numeric but
                        ' exceeds 32767, so it fails.
                        If Double.Parse(.Fields("EMPRESA").Value.ToString()) > 32767.0 Then 'Campos Smallint
                            objResultadoExec.Sucesso = False
                            objResultadoExec.Mensagem = "O valor do campo EMPRESA '" & .Fields("EMPRESA").Value.ToString() & "' esta maior que o máximo permitido (Valor máximo: 32767)" & vbCrLf
                        End If
                    End If

                    If Not (IsNumeric(.Fields("TIPONF").Value.ToString())) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo TIPONF '" & .Fields("TIPONF").Value.ToString() & "' nao é numérico!" & vbCrLf
                    Else
                        ' The value must equal TiposModelosNotasFiscais.Municipal, and the message
                        ' reports that allowed value as 1.
                        If (.Fields("TIPONF").Value <> TiposModelosNotasFiscais.Municipal) Then
                            objResultadoExec.Sucesso = False
                            objResultadoExec.Mensagem = "O valor do campo TIPONF '" & .Fields("TIPONF").Value.ToString() & "' é inválido. Valor permitido 1." & vbCrLf
                        End If
                    End If

                    ' The nested tests accept exactly NF, RE or OU. Equals compares the string as
                    ' given, so a lowercase "nf" fails.
                    If Not (.Fields("ESPECIE").Value.Equals("NF")) Then
                        If Not (.Fields("ESPECIE").Value.Equals("RE")) Then
                            If Not (.Fields("ESPECIE").Value.Equals("OU")) Then
                                objResultadoExec.Sucesso = False
                                objResultadoExec.Mensagem = "O valor do campo ESPECIE '" & .Fields("ESPECIE").Value.ToString() & "' é inválido. Valores permitidos NF, RE e OU." & vbCrLf
                            End If
                        End If
                    End If

                    ' SERIE, NUMERO and OBRA_PROCESSO are limited only by string length (3, 20 and
                    ' 5 characters), with no check of their content.
                    If (.Fields("SERIE").Value.ToString().Length > 3) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo SERIE '" & .Fields("SERIE").Value.ToString() & "' esta maior que o máximo permitido (Tamanho máximo: 3)" & vbCrLf
                    End If

                    If (.Fields("NUMERO").Value.ToString().Length > 20) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo NUMERO '" & .Fields("NUMERO").Value.ToString() & "' esta maior que o máximo permitido (Tamanho máximo: 20)" & vbCrLf
                    End If

                    If Not (IsDate(.Fields("DATA_EMISSAONF").Value)) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo DATA_EMISSAONF '" & .Fields("DATA_EMISSAONF").Value.ToString() & "' é invalido." & vbCrLf
                    End If

                    ' CHAVENFSE is optional, and an empty value skips both checks. When present it
                    ' must be numeric and exactly 50 characters long. Because of the ElseIf, the
                    ' length is tested only for numeric input, so "12AB" reports only the
                    ' non-numeric error.
                    If Not String.IsNullOrEmpty(.Fields("CHAVENFSE").Value.ToString()) Then

                        If Not (IsNumeric(.Fields("CHAVENFSE").Value.ToString())) Then
                            objResultadoExec.Sucesso = False
                            objResultadoExec.Mensagem = "O valor do campo CHAVENFSE '" & .Fields("CHAVENFSE").Value.ToString() & "' nao é numérico!" & vbCrLf

                        ElseIf (.Fields("CHAVENFSE").Value.ToString().Length <> 50) Then
                            objResultadoExec.Sucesso = False
                            objResultadoExec.Mensagem = "O tamanho do campo CHAVENFSE '" & .Fields("CHAVENFSE").Value.ToString() & "' esta diferente de 50 carateres" & vbCrLf
                        End If
                    End If

                    If (.Fields("OBRA_PROCESSO").Value.ToString().Length > 5) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo OBRA_PROCESSO '" & .Fields("OBRA_PROCESSO").Value.ToString() & "' esta maior que o máximo permitido (Tamanho máximo: 5)" & vbCrLf
                    End If

                    If Not (IsNumeric(.Fields("PROCESSO").Value.ToString())) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo PROCESSO '" & .Fields("PROCESSO").Value.ToString() & "' nao é numérico!" & vbCrLf
                    Else
                        ' Parsing as Double lets a value far above the integer limit of 2147483647
                        ' be compared without overflowing.
                        If (Double.Parse(.Fields("PROCESSO").Value.ToString()) > 2147483647.0) Then 'Campos integer
                            objResultadoExec.Sucesso = False
                            objResultadoExec.Mensagem = "O valor do campo PROCESSO '" & .Fields("PROCESSO").Value.ToString() & "' esta maior que o máximo permitido (Valor máximo: 2.147.483.647)" & vbCrLf
                        End If
                    End If

                    If Not (IsNumeric(.Fields("PARCELA").Value.ToString())) Then
                        objResultadoExec.Sucesso = False
                        objResultadoExec.Mensagem = "O valor do campo PARCELA '" & .Fields("PARCELA").Value.ToString() & "' nao é numérico!" & vbCrLf
                    Else
                        ' PARCELA uses the same smallint bound as EMPRESA, again with no lower
                        ' limit.
                        If Double.Parse(.Fields("PARCELA").Value.ToString()) > 32767.0 Then 'Campos Smallint
                            objResultadoExec.Sucesso = False
                            objResultadoExec.Mensagem = "O valor do campo PARCELA '" & .Fields("PARCELA").Value.ToString() & "' esta maior que o máximo permitido (Valor máximo: 32767)" & vbCrLf
                        End If
                    End If

                    ' Every check runs on each row before the cursor advances. A failing row does
                    ' not stop the loop, so later rows can overwrite the message.
                    .MoveNext()
                End While

                .MoveFirst()

            End With

            Return objResultadoExec

        Catch ex As Exception
            ' Errors raised while reading fields or parsing values are rethrown unchanged, so the
            ' caller gets the exception rather than a failed result.
            Throw

        End Try

    End Function

End Class
