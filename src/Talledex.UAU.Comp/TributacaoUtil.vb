' Maps two tax enums to display names and computes taxes as percentages of a base amount.
' CalculaImposto holds the percent formula, and CalculaImpostoComp and CalculaAdicionalIR apply it
' to a derived base. The two CalculaSomaImpostos functions walk a repository cursor row by row and
' add up PIS, COFINS and ISS charged on the full revenue, which fits the somaImpostos input of
' CalculaImpostoComp. ComClass makes the class callable from COM clients.
Option Explicit On

Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class TributacaoUtil

    ''' <summary>
    ''' Any value outside the four listed cases returns an empty string.
    ''' </summary>
    Public Function GetNomeEnumTritbutacao(ByVal codTributacao As EnTributacao) As String

        Dim nome As String = ""
        Select Case codTributacao
            Case EnTributacao.LUCROREAL
                nome = "Lucro Real"
            Case EnTributacao.LUCROPRESUMIDO
                nome = "Lucro Presumido"
            Case EnTributacao.SIMPLESNACIONAL
                nome = "Simples Nacional"
            Case EnTributacao.RET
                nome = "RET"
        End Select

        Return nome

    End Function

    ''' <summary>
    ''' Any value outside the seven listed cases returns an empty string.
    ''' </summary>
    Public Function GetNomeEnumImposto(ByVal codImposto As EnImposto) As String

        Dim nome As String = ""
        Select Case codImposto
            Case EnImposto.PIS
                nome = "PIS"
            Case EnImposto.COFINS
                nome = "COFINS"
            Case EnImposto.CSLL
                nome = "CSLL"
            Case EnImposto.IR
                nome = "IR"
            Case EnImposto.ISS
                nome = "ISS"
            Case EnImposto.SIMPLESNACIONAL
                nome = "Simples Nacional"
            Case EnImposto.RET
                nome = "RET"
        End Select

        Return nome

    End Function

    Public Function CalculaImposto(ByVal receita As Double, ByVal aliquota As Double) As Double
        ' aliquota is a percentage: revenue 1000 at rate 5 gives 50.
        Return receita * (aliquota / 100)
    End Function

    Public Function CalculaImpostoComp(ByVal receita As Double, ByVal despesa As Double, _
                                       ByVal somaImpostos As Double, ByVal aliquota As Double) As Double

        Dim valorImposto As Double = 0
        Dim receitaFinal As Double

        ' Example: 1000 - 90 - 500 = 410, and at rate 34 the tax is 139.4. A zero or negative base
        ' returns 0 instead of a negative tax.
        receitaFinal = receita - somaImpostos - despesa

        If receitaFinal > 0 Then
            valorImposto = CalculaImposto(receitaFinal, aliquota)
        End If

        Return valorImposto

    End Function

    Public Function CalculaSomaImpostosBaseConfig(ByVal receita As Double, ByVal repConfigCategTributacao As Repositorio.ConfigCategTributacao) As Double

        Try

            Dim somaImpostos As Double = 0

            If repConfigCategTributacao.RowCount > 0 Then
                ' MoveNext is called once per iteration whether or not the row's tax type is
                ' counted, so RowCount iterations step through RowCount rows starting at the
                ' cursor's current position.
                For i As Integer = 0 To repConfigCategTributacao.RowCount - 1

                    Select Case repConfigCategTributacao.TipoImposto_cctrib
                        ' Each matching row is charged on the full receita at its own rate: 1000
                        ' with PIS at 0.65 and COFINS at 3 sums to 36.5. Other tax types add
                        ' nothing.
                        Case EnImposto.PIS, EnImposto.COFINS, EnImposto.ISS
                            somaImpostos += CalculaImposto(receita, repConfigCategTributacao.AliqImposto_cctrib)
                    End Select

                    repConfigCategTributacao.MoveNext()

                Next
            End If

            Return somaImpostos

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function CalculaSomaImpostosBaseSet(ByVal receita As Double, ByVal repCategSetTributacao As Repositorio.CategSetTributacao) As Double

        Try

            Dim somaImpostos As Double = 0

            If repCategSetTributacao.RowCount > 0 Then
                For i As Integer = 0 To repCategSetTributacao.RowCount - 1

                    ' Same summation as CalculaSomaImpostosBaseConfig, reading the type and rate
                    ' from the CategSetTributacao fields.
                    Select Case repCategSetTributacao.TipoImposto_catImp
                        Case EnImposto.PIS, EnImposto.COFINS, EnImposto.ISS
                            somaImpostos += CalculaImposto(receita, repCategSetTributacao.AliqImposto_catImp)
                    End Select

                    repCategSetTributacao.MoveNext()

                Next
            End If

            Return somaImpostos

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function CalculaAdicionalIR(ByVal baseCalculo As Double, limiteExcedente As Double, aliquota As Double) As Double

        Dim adicionalIR As Double = 0

        ' Only the part above the limit is taxed: base 300000, limit 240000 and rate 10 give 6000.
        ' A base equal to the limit gives 0.
        If baseCalculo > limiteExcedente Then
            adicionalIR = (baseCalculo - limiteExcedente) * (aliquota / 100)
        End If

        Return adicionalIR

    End Function

End Class
