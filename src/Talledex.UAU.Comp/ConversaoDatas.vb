Imports System.Web.Script.Services
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports UAU.Infra.WcfHelpers
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Globalization
Imports Microsoft.VisualBasic

<Microsoft.VisualBasic.ComClass()> _
Public Class ConversaoDatas
    ''' <summary>
    ''' Culture names accepted by the converters; any other name is handled as pt-BR.
    ''' </summary>
    Structure Localizacao
        ''' <summary>
        ''' Datas com Dia/Mês/Ano
        ''' </summary>
        Const BRAZIL As String = "pt-BR"

        ''' <summary>
        ''' Datas com Mês/Dia/Ano
        ''' </summary>
        Const INGLES As String = "en-US"


        ''' <summary>
        ''' Brasil - Padrão caso não seja informado mais nenhuma
        ''' </summary>
        Const PADRAO As String = BRAZIL
    End Structure

    ''' <summary>
    ''' Transforma um valor em horas do formato decimal para string
    ''' </summary>
    ''' <param name="valor">Valor decimal a ser convertido</param>
    ''' <returns>string texto com horas e minutos conforme arredondamento do valor decimal.</returns>
    Public Function ConverterDoubleParaTimeString(ByVal valor As Double) As String
        Dim dblNegativo As String = ""
        Dim int_Horas As Integer
        Dim str_Horas As String = ""
        Dim str_Minutos As String = ""

        Try

            ' The sign is prefixed once and the parts use the absolute value, so -1.5 gives
            ' "-1:30", not "-1:-30".
            If valor < 0 Then
                valor = valor * -1
                dblNegativo = "-"
            End If
            ' Rounding to four decimals first keeps float noise from becoming a 60-minute part:
            ' 1.99999999 gives "2:00", not "1:60".
            valor = FormatNumber(valor, 4)

            Dim minutosArredondados As Double = Math.Round(valor * 60)
            int_Horas = CInt(Fix(minutosArredondados / 60))
            str_Horas = int_Horas
            ' Fraction times 60, rounded and padded to two digits: 8.7 gives "8:42", 2.05 gives
            ' "2:03"; hours are not padded.
            str_Minutos = Format(minutosArredondados - int_Horas * 60, "00")

            ConverterDoubleParaTimeString = dblNegativo & str_Horas & ":" & str_Minutos

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Converte data para string
    ''' </summary>
    ''' <param name="Data">Data a ser convertida</param>
    ''' <param name="localizacao">Condificação da cultura</param>
    ''' <returns>string com data formatada</returns>
    Public Shared Function ConverterDataEmTexto(ByVal Data As Date, Optional ByVal localizacaoEntrada As String = Localizacao.PADRAO) As String
        Try
            Dim localizacaoInfo As DateTimeFormatInfo

            'Verifica se alguma data foi informada
            If Not IsNothing(Data) And IsDate(Data) = True Then

                Select Case localizacaoEntrada
                    Case Localizacao.BRAZIL
                        localizacaoInfo = CultureInfo.CreateSpecificCulture(Localizacao.BRAZIL).DateTimeFormat
                        Data.ToString("d", localizacaoInfo)
                    Case Localizacao.INGLES
                        localizacaoInfo = CultureInfo.CreateSpecificCulture(Localizacao.INGLES).DateTimeFormat
                    Case Else
                        localizacaoInfo = CultureInfo.CreateSpecificCulture(Localizacao.BRAZIL).DateTimeFormat
                End Select

                'chegou um valor valido
                Return Data.ToString("d", localizacaoInfo)
            Else
                'A variável Data está vazia; ou não é uma data.
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converte string para data
    ''' </summary>
    ''' <param name="myDataTXT"> string com data formatada</param>
    ''' <param name="localizacao">Condificação da cultura</param>
    ''' <returns>Data convertida</returns>
    Public Shared Function ConverterTextoEmData(ByVal myDataTXT As String, Optional ByVal localizacaoEntrada As String = Localizacao.PADRAO) As Date
        Dim myData As Date
        Dim localizacaoInfo As CultureInfo
        Dim estilo As DateTimeStyles

        Try
            If Not IsNothing(myDataTXT) Then
                'Instanciando conforme a localização.
                Select Case localizacaoEntrada
                    Case Localizacao.BRAZIL
                        localizacaoInfo = New CultureInfo(Localizacao.BRAZIL)
                    Case Localizacao.INGLES
                        localizacaoInfo = New CultureInfo(Localizacao.INGLES)
                    Case Else
                        localizacaoInfo = New CultureInfo(Localizacao.BRAZIL)
                End Select

                'Convertendo de String para Date
                estilo = System.Globalization.DateTimeStyles.None

                If Not Date.TryParse(myDataTXT, localizacaoInfo, estilo, myData) Then
                    myData = Nothing
                End If
            End If

            Return myData
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a primeira data do mês
    ''' </summary>
    ''' <param name="Data">Data para verificação ( opcional )</param>
    ''' <returns>Data completa (dd/mm/yyyy)</returns>
    Public Shared Function ObterPrimeirotDiaDoMes(Optional ByVal Data As Date = Nothing, Optional ByVal dataAtual As Boolean = False) As Date
        Try
            If (dataAtual = True) Then
                Data = Date.Now
            End If

            ObterPrimeirotDiaDoMes = DateSerial(Year(Data), Month(Data), 1)
            Return ObterPrimeirotDiaDoMes

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna a última data do mês
    ''' </summary>
    ''' <param name="Data">Data para verificação ( opcional )</param>
    ''' <returns>Data completa (dd/mm/yyyy)</returns>
    Public Shared Function ObterUltimoDiaDoMes(Optional ByVal Data As Date = Nothing, Optional ByVal dataAtual As Boolean = False) As Date
        Try
            If (dataAtual = True) Then
                Data = Date.Now
            End If

            ' Day 0 of the next month is the last day of this one: February 2024 gives 29/02/2024;
            ' for December, month 13 rolls into next January, giving 31/12.
            ObterUltimoDiaDoMes = DateSerial(Year(Data), Month(Data) + 1, 0)
            Return ObterUltimoDiaDoMes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o SQL parcial para retornar primeiro dia do mês
    ''' </summary>
    ''' <param name="strCampo">Nome campo da tabela contendo o campo da data</param>
    ''' <returns>SQL parcial para retornar primeiro dia do mês</returns>
    Public Shared Function RetornaSQLparaPrimeiroDiaMes(ByVal strCampo As String, Optional ByVal blnHora As Boolean = False) As String
        Try
            If blnHora = True Then
                RetornaSQLparaPrimeiroDiaMes = " DATEADD(DAY,-(DAY(" & strCampo & ")-1)," & strCampo & " ) "
            Else
                ' The DATE cast drops the time and the outer cast restores DATETIME, so the result
                ' is midnight.
                RetornaSQLparaPrimeiroDiaMes = " CAST(DATEADD(DAY,-(DAY(" & strCampo & ")-1), CAST(" & strCampo & " As DATE)) As DATETIME) "
            End If
            Return RetornaSQLparaPrimeiroDiaMes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o SQL parcial para retornar último dia do mês
    ''' </summary>
    ''' <param name="strCampo">Nome campo da tabela contendo o campo da data</param>
    ''' <returns>SQL parcial para retornar último dia do mês</returns>
    Public Function RetornaSQLparaUltimoDiaMes(ByVal strCampo As String, ByVal blnHora As Boolean) As String
        Try
            If blnHora = True Then
                RetornaSQLparaUltimoDiaMes = " DATEADD(DAY, -DAY(DATEADD(M, 1, " & strCampo & ")), DATEADD(M, 1, " & strCampo & ")) "
            Else
                RetornaSQLparaUltimoDiaMes = " CAST(DATEADD(DAY, -DAY(DATEADD(M, 1, " & strCampo & ")), DATEADD(M, 1, CAST(" & strCampo & " As DATE))) AS DATETIME) "
            End If
            Return RetornaSQLparaUltimoDiaMes


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Serve para converter horas digitadas, no formato string, para uma hora decimal. Lançará uma exceção caso seja digitado um formato errado E/OU valor inteiro digitado tenha mais de 4 dígitos.
    ''' </summary>
    ''' <param name="dadosHora">Hora digitada no formato texto</param>
    Public Function ConverterHorasStringParaDecimal(ByVal dadosHora As String) As Double
        Dim temDoisPontos As Boolean
        Dim isNumerica As Boolean
        Dim valorInteiro As Integer
        Dim valorDecimal As Integer
        Dim horaFormatada As String


        Try
            ' 58 is the code of ':'; only the third character from the end is tested, so "8:5"
            ' returns 0.
            If Asc(Left(Right(dadosHora, 3), 1)) = 58 Then
                temDoisPontos = True
            Else
                temDoisPontos = False
            End If

            horaFormatada = Left(dadosHora, Len(dadosHora) - 3) + Right(dadosHora, 2)

            isNumerica = IsNumeric(horaFormatada)

            'Se não foi digitado um formato válido, retorna 0
            If temDoisPontos = False Or isNumerica = False Then
                ConverterHorasStringParaDecimal = 0
            Else
                ' Minutes take the sign of the whole value, so "-2:15" is -2 plus -15/60.
                If horaFormatada < 0 Then
                    valorDecimal = (CInt(Right(horaFormatada, 2))) * -1
                Else
                    valorDecimal = CInt(Right(horaFormatada, 2))
                End If

                valorInteiro = CInt(Fix(CDbl(Left(horaFormatada, Len(horaFormatada) - 2))))
                ConverterHorasStringParaDecimal = CDec(valorInteiro + (valorDecimal / 60))
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Método que converte horas no formato Double para String
    ''' </summary>
    ''' <param name="horaNum">
    ''' Hora number to format as HH:mm. Eg: 8.5 = 8:30
    ''' </param>
    ''' <returns>
    ''' Hora em texto no formato HH:mm
    ''' </returns>
    ''' <remarks>Eg: UAUConversor.ConverterHorasDecimalParaString( 8.7 ). O retorno será 8:42</remarks>
    Public Function ConverterHorasDecimalParaString(ByVal horaNum As Double) As String
        Dim whore As String
        Dim wminutes As String

        Try
            whore = Fix(Math.Abs(horaNum))

            wminutes = Format(Math.Abs(CDbl(horaNum - CDbl(Fix(horaNum))) * CDbl(60)), "00")

            ' Format rounds, so a fraction near 1 prints "60"; it carries into the hour: 8.999
            ' gives "9:00".
            If wminutes = "60" Then
                wminutes = "00"
                whore = CDbl(whore) + CDbl(1)
            End If

            ConverterHorasDecimalParaString = If(horaNum < 0, "-", "") & whore & ":" & wminutes

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Formata recebendo um objeto string Horas, separando apenas as Horas
    ''' Retorna uma string
    ''' </summary>
    ''' <param name="horas">String para tratamento.</param>
    ''' <returns>string</returns>
    Public Function FormatarHoras(ByVal horas As String) As String
        Dim temp() As String
        Dim tempoNegativo As String = String.Empty
        Dim tempoFormatado As String


        Try
            If horas.Contains("-") Then
                tempoNegativo = "-"
                horas = Replace(horas, tempoNegativo, "")
            End If

            temp = Split(horas, ":")
            tempoFormatado = temp(0) + ":" + temp(1)
            tempoFormatado = tempoNegativo + tempoFormatado

            Return tempoFormatado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Converte um tempo para base 60 ou Hora
    ''' </summary>
    ''' <param name="Tempo">String : Valor do tempo</param>
    ''' <param name="Tipo">Short : 0=Converte de Hora para Minutos (Entrada é Hora, '2:22') ; 1=Converte de Minutos para Hora (Entrada são minutos, '292')</param>
    Public Function CVTemp(ByVal Tempo As String, ByVal Tipo As Short, Optional ByVal TipoConversao As Short = 0) As String
        'Se for converter de Hora para minutos
        If Tipo = 0 Then
            'Nesta primeira condição de conversão, Tipo concersao definirá se mantem o formato de inserção da programação de produção ou mesa
            'ou se utiliza o formato de inserção de minutos.
            'Exemplo: Caso seja o formato de produção = 0. Deverá obedecer o layout 003MM e a hora não ultrapassará 999:59. Para este caso  f(x) retornará que horas+min= 999:59=60219 000000
            ';Para o formato de mesa TipoConverssao = 1, e, irá obedecer o seguinte formato de layout 03HH:mm, p.ex. 0500
            'Estas informções estão sendo consideradas a partir de 06/03/2005   
            CVTemp = (MetodosGerais.Dbl(Left(Tempo, If(TipoConversao = 0, 3, 2))) * 60) + MetodosGerais.Dbl(Right(Tempo, 2))
        Else
            ' Minutes to hour text without a colon: three hour digits when TipoConversao is 0, two
            ' otherwise, then two minute digits.
            If MetodosGerais.Dbl(Tempo) < 60 Then
                CVTemp = If(TipoConversao = 0, "000", "00") & Format(Tempo, "00")
            Else
                ' From 60 minutes up, hours come from dividing by 60 and the remainder gives the
                ' minutes: 120 gives "00200" with TipoConversao 0.
                Dim horasInteiras As Double = Fix(CDbl(Tempo) / 60)
                CVTemp = Format(horasInteiras, If(TipoConversao = 0, "000", "00")) & Format(CInt(CStr(CDbl(Tempo) - (horasInteiras * 60))), "00")
            End If
        End If

    End Function
End Class
