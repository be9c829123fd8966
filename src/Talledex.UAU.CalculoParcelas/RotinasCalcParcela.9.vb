Imports Talledex.UAU.Comp
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.Repositories
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.DTOs
Imports Talledex.UAU.Repositorio

Partial Public Class RotinasCalcParcela

    ''' <summary>
    ''' Case-insensitive; any other value, including empty, maps to Month.
    ''' </summary>
    Public Function ConvertToEnumDateInterval(ByVal Valor As String) As DateInterval

        Select Case Valor
            Case "d", "D"
                Return DateInterval.Day
            Case "M", "m"
                Return DateInterval.Month
            Case "y", "Y"
                Return DateInterval.Year
            Case Else
                Return DateInterval.Month
        End Select

    End Function

    ''' <summary>
    ''' Steps inicio through the due-date rule frequencia and returns the last step on or before
    ''' vencimento, or the step after it when retornarProxData is set.
    ''' </summary>
    Public Function DataDeReajuste(ByVal inicio As Date, ByVal vencimento As Date, ByVal frequencia As String, Optional ByVal retornarProxData As Boolean = False, Optional ByVal empresa As Short = 0, Optional ByVal obra As String = "") As Date
        Try

            Dim dataInicial As Date = inicio

            If frequencia <> "" Then

                Dim proxData As Date
                Dim tipoValidaFeriados As Byte = RetornarTipoValidaFeriado(empresa, obra)

                ' The Double serial is passed to an Integer parameter, so the time of day is
                ' rounded away, and a time after noon rounds up to the next day.
                proxData = Date.FromOADate(UAUMath.DataTipoVenc(inicio.ToOADate, frequencia, 0, tipoValidaFeriados, empresa, obra, 0, , False))

                Do While vencimento >= proxData

                    inicio = proxData

                    proxData = Date.FromOADate(UAUMath.DataTipoVenc(inicio.ToOADate, frequencia, 0, tipoValidaFeriados, empresa, obra, 0, , False))

                    'verifica de ocorreu algum erro no cálculo da data de vencimento, para evitar looping infinito
                    If inicio = proxData Then
                        Exit Do
                    End If
                Loop

                If retornarProxData Then
                    inicio = proxData
                End If
            End If

            ' If no step was taken, because frequencia is empty or the first step already passes
            ' vencimento, this returns the day before inicio.
            If dataInicial = inicio Then
                Return DateAdd("d", -1, inicio)
            Else
                Return inicio
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Todas essas regras foram inseridas com base no item "d" do documento:
    ''' "Requisitos gerais de cálculo"
    ''' </summary>
    Private Sub DatasReferenciasValorPresente(ByVal dataInicio As Date, ByVal dataSegundoJuros As Date, ByVal usaTaxaSegundoJuros As Boolean,
                                              ByRef dataInicioRet As Date, ByRef dataSegundoJurosRet As Date)
        Try
            dataInicioRet = dataInicio
            dataSegundoJurosRet = dataSegundoJuros

            If usaTaxaSegundoJuros Or dataInicioRet.Day = dataSegundoJurosRet.Day Then
                Exit Sub
            End If

            If dataInicio = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataInicio) Then 'Último dia do mês
                dataSegundoJurosRet = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataSegundoJuros)
            Else
                'Tenta tirar as proporcionais pelo dia da data de inicialização do Item
                Dim stringData As String = String.Format("{0:00}/{1:00}/{2:0000}", dataInicio.Day, dataSegundoJuros.Month, dataSegundoJuros.Year)

                ' The check reads stringData as day/month/year in the current culture.
                If IsDate(stringData) Then
                    dataSegundoJurosRet = New Date(dataSegundoJuros.Year, dataSegundoJuros.Month, dataInicio.Day)
                Else
                    dataSegundoJurosRet = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataSegundoJuros)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
