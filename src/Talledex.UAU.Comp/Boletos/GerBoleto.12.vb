' Translates a requested change to an already issued slip into the numeric occurrence code a given
' bank expects, using per-bank tables held in nested dictionaries.
' ObtenhaCodigoDeOcorrenciaBancaria first checks the operation against the list of defined enum
' values produced by the shared helper ConverterEnumeradorParaListaDeInteiros. It then builds
' every bank's table from scratch on each call and looks up the pair. Only local dictionaries are
' built, so nothing carries over from one call to the next and no call order is needed. Any lookup
' miss yields 0 rather than an error.
Namespace Boletos
    Partial Public Class GerBoleto

        ''' <summary>
        ''' Maps a bank code and a requested change to an issued slip to that bank's remittance
        ''' occurrence code. Gives 0 when the operation is not a defined member of the enum, the
        ''' bank code is not listed or the bank does not list the operation.
        ''' </summary>
        Public Function ObtenhaCodigoDeOcorrenciaBancaria(codigoDoBanco As Integer, codigoOperacao As EnumeradoresBoleto.Operacao) As Integer
            ' Outer dictionary keys are bank codes; each value is that bank's table mapping an
            ' operation's integer value to the occurrence code returned.
            Dim operadores As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)
            Dim bancos As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))
            Try

                ' Enum values are compared as integers, so a value made by casting an arbitrary
                ' integer to Operacao passes only if some member has that value; for example, if
                ' no member equals 99, CType(99, Operacao) returns 0 here before any table is
                ' built.
                If Not ConverterEnumeradorParaListaDeInteiros(GetType(EnumeradoresBoleto.Operacao)).Contains(codigoOperacao) Then
                    Return 0
                Else

                    ' Each bank block starts with a new dictionary because bancos stores the
                    ' reference; clearing and reusing one instance would leave every bank pointing
                    ' at the last table filled.
                    operadores = New Dictionary(Of Integer, Integer)
                    ' Add throws ArgumentException if the same operation is added twice within one
                    ' block, so each operation may appear at most once per bank.
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarControleParticipante, 31)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 20)
                    ' Bank codes must be unique as outer keys; a second Add with 237 would throw
                    ' before any lookup, and the caller would receive that exception through the
                    ' rethrow below.
                    bancos.Add(237, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    ' Banks 243 and 107 list only AlteracaoDeVencimento, so any other operation
                    ' returns 0 for them.
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    bancos.Add(243, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    bancos.Add(107, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    ' The same operation can map to different codes per bank:
                    ' AlterarNumeroControle gives 31 here for 756, but 20 for 237 and 329.
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 31)
                    bancos.Add(756, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 31)
                    bancos.Add(422, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    ' Different operations may share a code: both AlteracaoDeVencimento and
                    ' AlteracaoJurosPercentual give 1 for this bank, so the returned code alone
                    ' does not tell which operation was requested.
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoJurosPercentual, 1)
                    bancos.Add(1, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoJurosPercentual, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 31)
                    bancos.Add(104, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    ' 999 is returned unchanged like any other table value; only banks 341 and 444
                    ' list DispensarJuros, so every other bank gives 0 for it.
                    operadores.Add(EnumeradoresBoleto.Operacao.DispensarJuros, 999)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 31)
                    bancos.Add(341, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    ' This code is taken from
                    ' QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco rather than a
                    ' literal, so Protestar and AlterarNumeroControle for 246 return the same
                    ' value, and changing that member also changes the entries for banks 33, 353,
                    ' 604 and 594 that use it.
                    operadores.Add(EnumeradoresBoleto.Operacao.Protestar, QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco)
                    bancos.Add(246, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 31)
                    bancos.Add(612, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    bancos.Add(707, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco)
                    bancos.Add(33, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco)
                    bancos.Add(353, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarControleParticipante, 31)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 20)
                    bancos.Add(329, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    ' Bank 274 is the only one whose CancelarAbatimento code is 19; bank 336 lists
                    ' 34, the other banks that list it give 2, and 243 and 107 give 0.
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 19)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    bancos.Add(274, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    bancos.Add(743, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    ' Protestar has a literal code only for bank 336, where it is 31; banks 246,
                    ' 604 and 594 take it from
                    ' QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco, and every other bank
                    ' gives 0.
                    operadores.Add(EnumeradoresBoleto.Operacao.Protestar, 31)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 34)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    bancos.Add(336, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.Protestar, QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    bancos.Add(604, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.DispensarJuros, 999)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, 31)
                    bancos.Add(444, operadores)

                    operadores = New Dictionary(Of Integer, Integer)
                    operadores.Add(EnumeradoresBoleto.Operacao.ConcederAbatimento, 6)
                    operadores.Add(EnumeradoresBoleto.Operacao.CancelarAbatimento, 2)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlteracaoDeVencimento, 1)
                    operadores.Add(EnumeradoresBoleto.Operacao.Protestar, QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco)
                    operadores.Add(EnumeradoresBoleto.Operacao.AlterarNumeroControle, QuantidadeDeCaracteresLinhaDigitavelSemPontoeSemEspaco)
                    bancos.Add(594, operadores)

                    ' A bank code that is not listed, or an operation the bank does not list, falls
                    ' through to the 0 below.
                    If bancos.ContainsKey(codigoDoBanco) AndAlso bancos(codigoDoBanco).ContainsKey(codigoOperacao) Then
                        ' AndAlso stops before the inner lookup when the bank is absent, so
                        ' indexing never throws KeyNotFoundException. Example: bank 237 with
                        ' AlterarControleParticipante returns 31, while bank 756 fails the inner
                        ' check and gives 0.
                        Return bancos(codigoDoBanco)(codigoOperacao)
                    End If

                    ' Misses on a defined operation also end here, so a table entry of 0 would be
                    ' indistinguishable from a miss.
                    Return 0
                End If
            Catch ex As Exception
                ' Throw with no argument rethrows the caught exception with its original stack
                ' trace, so a duplicate key from Add or a failure in the enum helper reaches the
                ' caller as raised.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Cast(Of Integer) unboxes each value to Integer, which works only for enums whose
        ''' underlying type is Integer; an enum based on Long or Byte raises InvalidCastException,
        ''' and a type that is not an enum makes GetValues throw ArgumentException.
        ''' </summary>
        Public Shared Function ConverterEnumeradorParaListaDeInteiros(ByVal enumerador As Type) As List(Of Integer)
            Try
                ' The list is assigned to the function name, Visual Basic's implicit return
                ' variable, so it is what the function returns once the Try block completes.
                ConverterEnumeradorParaListaDeInteiros = [Enum].GetValues(enumerador).Cast(Of Integer)().ToList()
            Catch ex As Exception
                ' Rethrows unchanged, so the caller sees the original exception from GetValues or
                ' the cast.
                Throw
            End Try

        End Function

    End Class

End Namespace
