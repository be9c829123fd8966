Imports System.Reflection
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.ComponentModel
Imports System.Dynamic
Imports System.IO
Imports System.Runtime.ExceptionServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Extensoes
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Data.OleDb
Imports System.Text

''' <summary>
''' Stateless helpers. Only TiposInternosDeParcela, RoundUpCom and TextoContem are instance members
''' and need an object.
''' </summary>
Public Class MetodosGerais
#Region "Variáveis Públicas"

    Private _tiposInternosDeParcela As String = "ABCEPR012"
    Public ReadOnly Property TiposInternosDeParcela As String
        Get
            Return _tiposInternosDeParcela
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Converte para Double() o valor passado por parâmetro (sem chances de erro).
    ''' </summary>
    ''' <param name="Valor">O valor que se deseja converter para double.</param>
    Public Shared Function ValC(Valor As Object) As Double
        If IsDBNull(Valor) Then
            Return 0
        End If

        If Valor.ToString() = "" Then
            Return 0
        End If

        Return Convert.ToDouble(Valor)
    End Function

    ''' <summary>
    ''' Fução Cast para decimal
    ''' </summary>
    ''' <param name="Valor">Objeto que será convertido</param>
    Public Shared Function Dec(ByVal Valor As Object) As Decimal
        ' DBNull and empty text give 0. Otherwise CDec parses in the current culture and throws
        ' InvalidCastException on non-numeric text.
        If (IsDBNull(Valor)) Then
            Return 0
        End If
        If system.object.Equals(Valor.ToString, "") Then
            Return 0
        End If
        Return CDec(Valor)
    End Function

    ''' <summary>
    ''' Separa o código (primeira palavra) do restante do texto
    ''' </summary>
    ''' <param name="strTexto">Texto com o código e a descrição</param>
    ''' <param name="strDescr">Descrição</param>
    ''' <returns>Código</returns>
    Public Shared Function SeparaCodigo(ByVal strTexto As String, Optional ByVal strDescr As String = "") As String
        ' The code is the trimmed text up to the first space, so "123 Casa Azul" gives "123". Text
        ' without a space is returned whole.
        If InStr(Trim(strTexto), " ") = 0 Then
            SeparaCodigo = Trim(strTexto)
            strDescr = ""
        Else
            SeparaCodigo = Trim(Left(Trim(strTexto), IIf(InStr(Trim(strTexto), " ") = 0, 1, InStr(Trim(strTexto), " ")) - 1))
            strDescr = Trim(Mid(strTexto, Len(SeparaCodigo) + 2))
        End If
    End Function

    ''' <summary>
    ''' Cria DataTable a partir de um Recordset
    ''' </summary>
    ''' <param name="rsDados">Recordset a ser convertido</param>
    ''' <returns>DataTable</returns>
    Public Shared Function RetornaDataTable(ByVal rsDados As UAUADODB.Recordset) As DataTable
        Dim dt As DataTable = New DataTable()

        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, rsDados)

        Return dt
    End Function

    ''' <summary>
    ''' Cria DataTable a partir de um Recordset
    ''' </summary>
    ''' <param name="rsDados">Recordset a ser convertido</param>
    ''' <param name="strNomeTabela">Nome da tabela a ser atribuida</param>
    ''' <returns>DataTable</returns>
    Public Shared Function RetornaDataTable(ByVal rsDados As UAUADODB.Recordset, ByVal strNomeTabela As String) As DataTable
        Dim dt As DataTable = New DataTable(strNomeTabela)

        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, rsDados)

        Return dt
    End Function

    ''' <summary>
    ''' Preenche o objeto DataTable passado por referência 
    ''' </summary>
    ''' <param name="rsDados">Recordset a ser convertido</param>
    ''' <param name="table">DataTable onde ele será preenchido</param>
    Public Shared Sub RetornaFillDataTable(ByVal rsDados As UAUADODB.Recordset, ByRef table As DataTable)

        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(table, rsDados)
    End Sub

    ''' <summary>
    ''' Writes a money amount in Portuguese words with REAL/REAIS and CENTAVO/CENTAVOS. It splits
    ''' the decimal's text on ',', so it expects the current culture to write the decimal separator
    ''' as a comma, as pt-BR does. Returns "-1" when the integer part is above 999999999999999999.
    ''' </summary>
    Public Shared Function RealToExtenso(ByVal valor As Decimal) As String


        ' Zero is answered here. The general path would give " ZERO REAIS " with extra spaces.
        If (valor = 0) Then

            Return "ZERO REAIS"

        Else


            ' Appending "01" guarantees at least three fraction digits, so the rounding step below
            ' always runs, and the appended digits never round a value up. 10,5 becomes 10,501 and
            ' is read as 50 cents, because the third digit 1 is below 5. 10,555 becomes 10,55501
            ' and is read as 56 cents.
            If valor.ToString().Contains(",") Then
                valor = decimal.Parse(valor.ToString() + "01")
            End If

            Dim resultado As String = String.Empty

            Dim array As String() = valor.ToString().Split(",")
            Dim centsArray As Char() = String.Empty

            Dim institutos As Object = decimal.Parse(array.GetValue(0).ToString())

            If String.IsNullOrEmpty(institutos.ToString()) Then
                Return " -1"
            End If

            If (institutos > 999999999999999999L) Then
                Return "-1"
            End If

            If (array.Length > 1) Then
                centsArray = array.GetValue(1).ToString().ToCharArray()

                If centsArray.Length >= 3 Then

                    ' Cents are the first two fraction digits, rounded half up on the third: "555"
                    ' gives 55 + 1 = 56, "554" gives 55. The result is rebuilt from the number's
                    ' text, so 05 becomes the single character "5", which the single-digit branch
                    ' below pads back.
                    Dim newValue As Decimal = decimal.Parse(centsArray.GetValue(0) & centsArray.GetValue(1)) + 1

                    Dim formatChars As Char() = newValue.ToString().ToCharArray()

                    If (decimal.Parse(centsArray.GetValue(2)) >= 5) Then
                        centsArray = formatChars
                    Else
                        newValue = decimal.Parse(centsArray.GetValue(0) & centsArray.GetValue(1))
                        centsArray = newValue.ToString().ToCharArray()
                    End If

                End If

                ' Between -1 and 0 the integer part parses to 0 and loses its sign; only the "-0"
                ' text still carries it, so MENOS is written only when there are cents to show.
                If array.GetValue(0).ToString().Contains("-0") And array.Length > 1 And decimal.Parse(New String(centsArray)) > 0 Then
                    resultado = "MENOS "
                End If

                ' Integer part zero: only the cents are written, so 0,25 gives "VINTE E CINCO
                ' CENTAVOS". Cents that round to zero give "ZERO REAIS".
                If (institutos = 0) Then

                    If array.GetValue(1).ToString().Length >= 2 Then
                        If decimal.Parse(New String(centsArray)) > 0 Then
                            resultado = resultado + Escrever_Valor_Extenso(Convert.ToDecimal(decimal.Parse(New String(centsArray)))) + If(Convert.ToDecimal(New String(centsArray)) = 1, " CENTAVO ", " CENTAVOS")
                        Else
                            Return "ZERO REAIS"
                        End If
                    Else
                        If decimal.Parse(array.GetValue(0)) > 0 Then
                            resultado = Escrever_Valor_Extenso(Convert.ToDecimal(array.GetValue(1))) + If(Convert.ToDecimal(array.GetValue(1)) = 1, " CENTAVO ", " CENTAVOS")
                        Else
                            Return "ZERO REAIS"
                        End If

                    End If

                Else

                    Dim t As Object = institutos.ToString().Replace("-", "")

                    ' An integer part of seven or more digits whose last six are zero is a whole
                    ' number of millions or more, and Portuguese then writes "DE REAIS". 2000000
                    ' gives "DOIS MILHÕES DE REAIS"; 2000001 takes the plain REAIS form.
                    If t.Length >= 7 Then
                        Dim idx As Object = (t.Length - 6)
                        If decimal.Parse(t.ToString().Substring(idx, t.ToString().Length - idx)) = 0 Then
                            If decimal.Parse(institutos) < 0 Then
                                resultado = "MENOS " + EscreverExtenso(Math.Abs(decimal.Parse(institutos.ToString()))) & If(Math.Abs(Convert.ToDecimal(institutos.ToString())) > 1000000, " DE REAIS ", " REAIS ")
                            Else
                                resultado = EscreverExtenso(Math.Abs(decimal.Parse(institutos.ToString()))) & If(Math.Abs(Convert.ToDecimal(institutos.ToString())) >= 1000000, " DE REAIS ", " REAIS ")
                            End If

                        Else
                            If decimal.Parse(institutos) < 0 Then
                                resultado = "MENOS " + EscreverExtenso(Math.Abs(decimal.Parse(institutos.ToString()))) & If(Math.Abs(Convert.ToDecimal(institutos.ToString())) = 1, " REAL ", " REAIS ")
                            Else
                                ' REAL is singular only for exactly 1.
                                resultado = EscreverExtenso(decimal.Parse(institutos.ToString())) & If(Convert.ToDecimal(institutos.ToString()) = 1, " REAL ", " REAIS ")
                            End If
                        End If

                    Else
                        If decimal.Parse(institutos) < 0 Then
                            resultado = "MENOS " + EscreverExtenso(Math.Abs(decimal.Parse(institutos.ToString()))) & If(Math.Abs(Convert.ToDecimal(institutos.ToString())) = 1, " REAL ", " REAIS ")
                        Else
                            resultado = EscreverExtenso(decimal.Parse(institutos.ToString())) & If(Convert.ToDecimal(institutos.ToString()) = 1, " REAL ", " REAIS ")
                        End If
                    End If


                    ' Two cent characters are written after "E": 10,50 gives "DEZ REAIS E
                    ' CINQUENTA CENTAVOS".
                    If (centsArray.Length >= 2) Then

                        If Convert.ToDecimal(array.GetValue(1)) > 0 And Convert.ToDecimal(New String(centsArray)) > 0 Then

                            If array.GetValue(1).ToString().Length >= 2 Then
                                resultado = resultado + "E " + Escrever_Valor_Extenso(Convert.ToDecimal(New String(centsArray))) + If(Convert.ToDecimal(New String(centsArray)) = 1, " CENTAVO ", " CENTAVOS")
                            Else
                                resultado = resultado + "E " + Escrever_Valor_Extenso(Convert.ToDecimal(decimal.Parse(New String(centsArray)))) + If(Convert.ToDecimal(New String(centsArray)) = 1, " CENTAVO ", " CENTAVOS")

                            End If

                        End If

                    Else

                        ' Rounded cents below 10 arrive here as one character; the "00" format
                        ' restores the value, so 10,05 gives "DEZ REAIS E CINCO CENTAVOS".
                        If Convert.ToDecimal(New String(centsArray)) > 0 Then
                            resultado = resultado + "E " + Escrever_Valor_Extenso(CDec(Convert.ToDecimal(New String(centsArray)).ToString("00").Substring(0, 2))) + If(Convert.ToDecimal(New String(centsArray)) = 1, " CENTAVO ", " CENTAVOS")
                        End If


                    End If

                End If

            Else

                ' The text has no fraction digits, so only the integer part is written.
                If decimal.Parse(institutos) < 0 Then
                    resultado = "MENOS " + EscreverExtenso(decimal.Parse(institutos.ToString())) & If(Convert.ToDecimal(institutos.ToString()) = 1, " REAL ", " REAIS ")
                Else
                    resultado = EscreverExtenso(decimal.Parse(institutos.ToString())) & If(Convert.ToDecimal(institutos.ToString()) = 1, " REAL ", " REAIS ")
                End If

            End If

            Return resultado

        End If

    End Function

    ''' <summary>
    ''' Writes a percentage number in words, with no "POR CENTO" added. The fraction uses
    ''' ConverterDecimal's "Extenso%" mode, so 12,5 gives "DOZE VÍRGULA CINCO". Same comma and "-1"
    ''' rules as RealToExtenso.
    ''' </summary>
    Public Shared Function PorcentoToExtenso(ByVal valor As Decimal) As String

        Dim array As String() = valor.ToString().Split(",")

        Dim institutos As Object = decimal.Parse(array.GetValue(0).ToString())

        If String.IsNullOrEmpty(institutos.ToString()) Then
            Return " -1"
        End If

        If (institutos > 999999999999999999L) Then
            Return "-1"
        End If

        Dim resultado As String = String.Empty


        ' For "-0,5" the integer part parses to 0 and drops the sign, so the text decides the
        ' MENOS prefix.
        If (array.GetValue(0).Contains("-0") And array.Length > 1) Then
            resultado = "MENOS "
        End If

        ' EscreverExtenso returns "-1" for negatives, so only the absolute value is passed to it.
        If decimal.Parse(institutos) < 0 Then
            resultado += "MENOS " + EscreverExtenso(Math.Abs(decimal.Parse(institutos.ToString())))
        Else
            resultado += EscreverExtenso(decimal.Parse(institutos.ToString()))
        End If

        Dim porcentoString As String = String.Empty

        If valor.ToString().Contains(",") Then
            porcentoString = porcentoString + ConverterDecimal(array.GetValue(1).ToString, "Extenso%")
        End If

        If porcentoString.Equals("-1") Then
            Return "-1"
        End If

        resultado = resultado + porcentoString

        Return resultado

    End Function


    '''<summary>
    '''Converte um valor decimal em extenso para ser usado em documentos, relatórios, formularios, etc.
    '''</summary>
    '''<param name="valor">Valor decimal a ser convertido. ex: 22,90.</param>
    Public Shared Function DecimalToExtenso(ByVal valor As Decimal) As String

        ' Writes a plain decimal in words, with the fraction after "VÍRGULA". 22,90 gives "VINTE E
        ' DOIS VÍRGULA NOVE"; 22,05 gives "VINTE E DOIS VÍRGULA ZERO CINCO". Same comma and "-1"
        ' rules as RealToExtenso.
        Dim array As String() = valor.ToString().Split(",")

        Dim institutos As Object = decimal.Parse(array.GetValue(0).ToString())

        If String.IsNullOrEmpty(institutos.ToString()) Then
            Return " -1"
        End If

        If (institutos > 999999999999999999L) Then
            Return "-1"
        End If

        Dim resultado As String = String.Empty


        If array.GetValue(0).Contains("-0") And array.Length > 1 Then
            resultado = "MENOS "
        End If

        If decimal.Parse(institutos) < 0 Then
            resultado += "MENOS " + EscreverExtenso(Math.Abs(decimal.Parse(institutos.ToString())))
        Else
            resultado += EscreverExtenso(decimal.Parse(institutos.ToString()))
        End If

        Dim decimalString As String = String.Empty

        If valor.ToString().Contains(",") Then
            decimalString += ConverterDecimal(array.GetValue(1).ToString)
        End If

        If decimalString.Equals("-1") Then
            Return "-1"
        End If

        resultado = resultado + decimalString

        Return resultado

    End Function


    ''' <summary>
    ''' Writes the fraction digits (the text after the comma) as " VÍRGULA ...". Each leading zero
    ''' becomes "ZERO ", trailing zeros are dropped, and the rest is read as one number. Returns ""
    ''' for an all-zero fraction and "-1" above the 18-digit limit.
    ''' </summary>
    Private Shared Function ConverterDecimal(ByVal valor As String, Optional ByVal formato As String = "Extenso") As String

        If Decimal.Parse(valor) > 999999999999999999 Then
            Return "-1"
        End If

        Dim centsArray As Char() = Nothing

        If decimal.Parse(valor) = 0 Then
            Return ""
        End If

        If formato.ToUpper.Equals("EXTENSO%") Then
            ' In percentage mode a one-digit fraction is read as itself, so "5" gives CINCO. In
            ' the default mode it is read as tens further down: "5" becomes 50, CINQUENTA.
            If valor.ToString.Length = 1 Then Return " VÍRGULA " + Escrever_Valor_Extenso(valor)
        End If

        centsArray = valor.ToCharArray()

        Dim resultado As String = " VÍRGULA "

        Dim i As Integer = 0

        ' The zero check above guarantees a non-zero digit, so this loop stops inside the array.
        While centsArray.GetValue(i).ToString.Equals("0")
            resultado = resultado + "ZERO "
            i += 1
        End While

        Dim cents As String = String.Empty

        ' Reversing, parsing and reversing back strips trailing zeros. "450" reverses to "054",
        ' parses to 54 and reverses to "45", QUARENTA E CINCO. "90" ends as "9", NOVE.
        Dim j As Integer = valor.Length - 1
        While j >= i
            cents = cents + centsArray.GetValue(j).ToString()
            j -= 1
        End While

        cents = decimal.Parse(cents).ToString()

        centsArray = cents.ToCharArray()

        i = 0
        cents = String.Empty
        j = centsArray.Length - 1

        While j >= 0
            cents = cents + centsArray.GetValue(j).ToString()
            j -= 1
        End While

        ' Pads with a zero only when the whole fraction was a single digit.
        If valor.Length = 1 And cents.Length = 1 Then
            cents = cents & 0
        End If

        resultado = resultado + EscreverExtenso(decimal.Parse(cents))

        Return resultado

    End Function

    ''' <summary>
    ''' Writes a whole number from 0 to 999999999999999999 in words. Negative or larger values
    ''' return "-1", and zero returns " ZERO" with a leading space. Only the integer digits are
    ''' read.
    ''' </summary>
    Private Shared Function EscreverExtenso(ByVal valor As Decimal) As String

        If String.IsNullOrEmpty(valor.ToString()) Then
            Return "-1"
        End If

        If (Not (valor = 0) AndAlso Not (valor > 0)) Or valor > 999999999999999999 Then
            Return "-1"
        End If

        If valor = 0 Then
            Return " ZERO"
        End If

        ' Eighteen integer digits give six groups of three, from quadrillions down to units; the
        ' ".00" part is never read.
        Dim _cents As String = valor.ToString("000000000000000000.00")
        Dim resultado As String = String.Empty

        ' Each group is written by Escrever_Valor_Extenso and followed by its scale word, singular
        ' or plural. ", " follows when any lower group is non-zero. 1234567 gives "UM MILHÃO,
        ' DUZENTOS E TRINTA E QUATRO MIL E QUINHENTOS E SESSENTA E SETE".
        For index As Integer = 0 To 15 Step 3
            resultado = resultado & Escrever_Valor_Extenso(Convert.ToDecimal(_cents.Substring(index, 3)))

            ' resultado holds every group written so far, not only this one. The inner tests on
            ' the group value decide whether a scale word is added, so a zero group adds nothing.
            If index = 0 And Not resultado = String.Empty Then
                If Convert.ToInt32(_cents.Substring(0, 3)) = 1 Then
                    resultado = resultado & " QUADRILHÃO" & If(Convert.ToDecimal(_cents.Substring(3, 15)) > 0, ", ", String.Empty)
                ElseIf Convert.ToInt32(_cents.Substring(0, 3)) > 1 Then
                    resultado = resultado & " QUADRILHÕES" & If(Convert.ToDecimal(_cents.Substring(3, 15)) > 0, ", ", String.Empty)
                End If
            ElseIf index = 3 And Not resultado = String.Empty Then
                If Convert.ToInt32(_cents.Substring(3, 3)) = 1 Then
                    resultado = resultado & " TRILHÃO" & If(Convert.ToDecimal(_cents.Substring(6, 12)) > 0, ", ", String.Empty)
                ElseIf Convert.ToInt32(_cents.Substring(3, 3)) > 1 Then
                    resultado = resultado & " TRILHÕES" & If(Convert.ToDecimal(_cents.Substring(6, 12)) > 0, ", ", String.Empty)
                End If
            ElseIf index = 6 And Not resultado = String.Empty Then
                If Convert.ToInt32(_cents.Substring(6, 3)) = 1 Then
                    resultado = resultado & " BILHÃO" & If(Convert.ToDecimal(_cents.Substring(9, 9)) > 0, ", ", String.Empty)
                ElseIf Convert.ToInt32(_cents.Substring(6, 3)) > 1 Then
                    resultado = resultado & " BILHÕES" & If(Convert.ToDecimal(_cents.Substring(9, 9)) > 0, ", ", String.Empty)
                End If
            ElseIf index = 9 And Not resultado = String.Empty Then
                If Convert.ToInt32(_cents.Substring(9, 3)) = 1 Then
                    resultado = resultado & " MILHÃO" & If(Convert.ToDecimal(_cents.Substring(12, 6)) > 0, ", ", String.Empty)
                ElseIf Convert.ToInt32(_cents.Substring(9, 3)) > 1 Then
                    resultado = resultado & " MILHÕES" & If(Convert.ToDecimal(_cents.Substring(12, 6)) > 0, ", ", String.Empty)
                End If
            ElseIf index = 12 And (Not resultado = String.Empty Or Convert.ToInt32(_cents.Substring(12, 3)) = 1) AndAlso Convert.ToInt32(_cents.Substring(12, 3)) > 0 Then
                resultado = resultado & " MIL" & If(Convert.ToDecimal(_cents.Substring(15, 3)) > 0, " E ", String.Empty)
            End If

        Next

        Return resultado

    End Function

    ''' <summary>
    ''' Writes one value from 1 to 999 in words; zero or negative gives "". Only the three digits of
    ''' ToString("000") are read, so callers keep values below 1000.
    ''' </summary>
    Private Shared Function Escrever_Valor_Extenso(ByVal valor As Decimal) As String

        If (valor <= 0) Then Return String.Empty

        Dim resultado As String = String.Empty

        ' A fraction below 1 is read as hundredths: 0,25 is written as VINTE E CINCO.
        If (valor > 0) And (valor < 1) Then valor = valor * 100

        Dim _cents As String = valor.ToString("000")
        Dim c As Integer = Convert.ToInt32(_cents.Substring(0, 1)) 'centena
        Dim d As Integer = Convert.ToInt32(_cents.Substring(1, 1)) 'unidade vintena dezena
        Dim u As Integer = Convert.ToInt32(_cents.Substring(2, 1)) 'unidade

        If c = 1 Then
            ' CEM is used only for exactly 100; 101 to 199 start with CENTO.
            resultado = resultado & If(d + u = 0, "CEM", "CENTO")
        ElseIf c = 2 Then
            resultado = resultado & "DUZENTOS"
        ElseIf c = 3 Then
            resultado = resultado & "TREZENTOS"
        ElseIf c = 4 Then
            resultado = resultado & "QUATROCENTOS"
        ElseIf c = 5 Then
            resultado = resultado & "QUINHENTOS"
        ElseIf c = 6 Then
            resultado = resultado & "SEISCENTOS"
        ElseIf c = 7 Then
            resultado = resultado & "SETECENTOS"
        ElseIf c = 8 Then
            resultado = resultado & "OITOCENTOS"
        ElseIf c = 9 Then
            resultado = resultado & "NOVECENTOS"
        End If

        ' 10 to 19 have their own words, so the units digit is not written again below.
        If d = 1 Then
            If u = 0 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "DEZ"
            ElseIf u = 1 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "ONZE"
            ElseIf u = 2 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "DOZE"
            ElseIf u = 3 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "TREZE"
            ElseIf u = 4 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "QUATORZE"
            ElseIf u = 5 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "QUINZE"
            ElseIf u = 6 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "DEZESSEIS"
            ElseIf u = 7 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "DEZESSETE"
            ElseIf u = 8 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "DEZOITO"
            ElseIf u = 9 Then
                resultado = resultado & If(c > 0, " E ", String.Empty) & "DEZENOVE"
            End If
        ElseIf d = 2 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "VINTE"
        ElseIf d = 3 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "TRINTA"
        ElseIf d = 4 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "QUARENTA"
        ElseIf d = 5 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "CINQUENTA"
        ElseIf d = 6 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "SESSENTA"
        ElseIf d = 7 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "SETENTA"
        ElseIf d = 8 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "OITENTA"
        ElseIf d = 9 Then
            resultado = resultado & If(c > 0, " E ", String.Empty) & "NOVENTA"
        End If

        ' " E " joins the units to a hundreds or tens part already written: 101 gives "CENTO E UM"
        ' and 21 gives "VINTE E UM". Teens and zero units get no joiner.
        If Not (_cents.Substring(1, 1) = "1") And Not u = 0 And Not resultado = String.Empty Then

            resultado = resultado + " E "

        End If

        If Not _cents.Substring(1, 1) = "1" Then
            If u = 1 Then
                resultado = resultado & "UM"
            ElseIf u = 2 Then
                resultado = resultado & "DOIS"
            ElseIf u = 3 Then
                resultado = resultado & "TRÊS"
            ElseIf u = 4 Then
                resultado = resultado & "QUATRO"
            ElseIf u = 5 Then
                resultado = resultado & "CINCO"
            ElseIf u = 6 Then
                resultado = resultado & "SEIS"
            ElseIf u = 7 Then
                resultado = resultado & "SETE"
            ElseIf u = 8 Then
                resultado = resultado & "OITO"
            ElseIf u = 9 Then
                resultado = resultado & "NOVE"
            End If
        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Copies the first table, schema and rows, under the new name and leaves the source untouched.
    ''' An empty DataSet gives an empty table with that name.
    ''' </summary>
    Public Shared Function RetornaDataTable(ByVal rsDados As DataSet, ByVal strNomeTabela As String) As DataTable
        If rsDados.Tables.Count > 0 Then
            Dim retorno As DataTable = rsDados.Tables(0).Copy
            retorno.TableName = strNomeTabela
            Return retorno
        End If
        Return New DataTable(strNomeTabela)
    End Function

    ''' <summary>
    ''' Retorna um Dataset a partir de um Recordset
    ''' </summary>
    ''' <param name="adorsDados">Recordset a ser convertido</param>
    ''' <returns>DataSet</returns>
    Public Shared Function RetornaDataSet(ByVal adorsDados As UAUADODB.Recordset) As DataSet
        Dim ds As DataSet = New DataSet

        ' The table is always named "MyTable".
        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, adorsDados, "MyTable")

        Return ds
    End Function

    ''' <summary>
    ''' Retorna uma lista dynamic  dada por um Recordset
    ''' </summary>
    Public Shared Function RetornaListDynamic(ByVal rsRepositorio As UAUADODB.Recordset) As List(Of ExpandoObject)

        ' Returns one ExpandoObject per row, keyed by column caption, or by column name when the
        ' caption is empty. DBNull becomes Nothing, and columns with Hidden mapping are left out.
        Dim tablerepositorio As DataTable = MetodosGerais.RetornaDataTable(rsRepositorio)

        Dim results As Object = New List(Of ExpandoObject)() 'Obj Retorno do then.
        Dim columns As Object = tablerepositorio.Columns.Cast(Of DataColumn)()
        For Each dataRow As DataRow In tablerepositorio.Rows.Cast(Of DataRow)()
            Dim objExpando As IDictionary(Of String, Object) = New ExpandoObject()

            For Each column As DataColumn In columns
                If column.ColumnMapping = MappingType.Hidden Then Continue For

                Dim valueKey As Object = IIf(IsDBNull(dataRow(column.ColumnName)), Nothing, dataRow(column.ColumnName)) 'Substitui o DBNull por Nothing.
                Dim keyDataRowCoumn As String = IIf(String.IsNullOrEmpty(column.Caption), column.ColumnName, column.Caption)

                ' IDictionary.Add throws ArgumentException when two columns give the same key.
                objExpando.Add(keyDataRowCoumn, valueKey)
            Next

            results.Add(objExpando)
        Next

        Return results

    End Function


    ''' <summary>
    ''' Retorna um Dataset a partir de um Recordset
    ''' </summary>
    ''' <returns>DataSet</returns>
    Public Shared Function RetornaDataSet(ByVal rsDados As UAUADODB.Recordset, ByVal strNomeTabela As String) As DataSet

        Dim ds As DataSet = New DataSet

        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, rsDados, strNomeTabela)

        Return ds
    End Function


    ''' <summary>
    ''' Retorna um Dataset a partir de comando SQL
    ''' </summary>
    ''' <param name="SQL">Comando SQL</param>
    ''' <param name="Parametros">Parâmetros</param>
    ''' <returns>DataSet</returns>
    Public Shared Function RetornaDataSet(ByVal SQL As String, _
                                          Optional ByVal Parametros() As System.Data.Common.DbParameter = Nothing, _
                                          Optional ByVal Tipo As System.Data.CommandType = CommandType.Text) As DataSet
        ' OleDb reaches SQL Server through a COM provider, which this platform lacks: Mono answers
        ' NotImplementedException, and an OleDb connection or command, once made, ends the process
        ' when it is finalized. The query runs on the data layer's connection instead. Mono's
        ' OleDbParameter can't even be given a name or value, so callers may pass SqlParameters.
        Dim entidade As New DAL.SqlClientEntity()
        Dim valores As New Collections.Specialized.ListDictionary

        Dim ds As DataSet
        ds = New DataSet

        Try
            ' A Nothing array, or Nothing entries in it, are skipped. OLE DB parameters are bound
            ' by position, so the array order must match the placeholders in SQL.
            If System.Object.ReferenceEquals(Parametros, Nothing) = False Then 'do net2
                For x = 0 To Parametros.GetLength(0) - 1
                    If System.Object.ReferenceEquals(Parametros(x), Nothing) = False Then 'do net2
                        valores.Add(DAL.UAUADODBUtil.CriaADODBAParameter(Parametros(x).ParameterName, New SqlClient.SqlParameter With {.DbType = Parametros(x).DbType}.SqlDbType, Parametros(x).Size), Parametros(x).Value)
                    End If
                Next
            End If

            ' Sets the session language and month-day-year date order in the same batch, before
            ' the query, so date literals built by FormatarDataBD and BuildInsertCommands are read
            ' as MM/dd/yyyy.
            If Tipo = CommandType.StoredProcedure Then
                DAL.UAUADODBUtil.PreencherComRecordset(ds, entidade.ExecuteSql(SQL, valores, UAUADODB.CommandTypeEnum.adCmdStoredProc), "Table")
            Else
                DAL.UAUADODBUtil.PreencherComRecordset(ds, entidade.ExecuteSql("SET LANGUAGE us_english; SET DATEFORMAT mdy; " & SQL, valores), "Table")
            End If

            Return ds

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Shared Function Importacao_PessoasXSD() As String
        Return My.Resources.ImportacaoPessoa.PessoasXSD
    End Function

    ''' <summary>
    ''' Função para trocar caracteres especiais do texto
    ''' </summary>
    Public Shared Function TrocarCaracteresEspeciaisDoTexto(ByVal texto As String, Optional opcao As Byte = 0) As String
        Dim tTodos As String
        Dim tLimpo As String
        Dim sCaracteres As String
        Dim sCaracteresTroca As String
        Dim lx As Integer

        tLimpo = String.Empty
        ' The two strings of each option are read by position: the character at position n of
        ' sCaracteres becomes the one at position n of sCaracteresTroca, so any edit keeps both
        ' the same length and aligned. opcao values other than 0, 2, 3 and 4 use the last pair.
        If opcao = 0 Then
            sCaracteres = "%º°ªÀÁÂÃÄÅÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖÙÚÛÜÝŸàáâãäåçèéêëìíîïðñòóôõöùúûüýÿ'""" 'Caracteres a serem verificados e sutituidos
            sCaracteresTroca = " ...AAAAAACEEEEIIIIDNOOOOOUUUUYYaaaaaaceeeeiiiionooooouuuuyy` " 'Caracteres a serem substituidos             
        ElseIf opcao = 2 Then
            sCaracteres = "%-=\/º°&ªÀÁÂÃÄÅÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖÙÚÛÜÝŸàáâãäåçèéêëìíîïðñòóôõöùúûüýÿ'""" 'Caracteres a serem verificados e sutituidos
            sCaracteresTroca = "    ...  AAAAAACEEEEIIIIDNOOOOOUUUUYYaaaaaaceeeeiiiionooooouuuuyy` " 'Caracteres a serem substituidos             
        ElseIf opcao = 3 Then
            sCaracteres = "-=\º°&ªÀÁÂÃÄÅÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖÙÚÛÜÝŸàáâãäåçèéêëìíîïðñòóôõöùúûüýÿ""" 'Caracteres a serem verificados e sutituidos
            sCaracteresTroca = "   ..  AAAAAACEEEEIIIIDNOOOOOUUUUYYaaaaaaceeeeiiiionooooouuuuyy "   'Caracteres a serem substituidos             
        ElseIf opcao = 4 Then
            sCaracteres = "%§/{}[]()*¨!$#@-=\º°&ªÀÁÂÃÄÅÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖÙÚÛÜÝŸàáâãäåçèéêëìíîïðñòóôõöùúûüýÿ""" 'Caracteres a serem verificados e sutituidos
            sCaracteresTroca = "                  ..  AAAAAACEEEEIIIIDNOOOOOUUUUYYaaaaaaceeeeiiiionooooouuuuyy "   'Caracteres a serem substituidos             
        Else
            sCaracteres = "-=\/º°&ªÀÁÂÃÄÅÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖÙÚÛÜÝŸàáâãäåçèéêëìíîïðñòóôõöùúûüýÿ'""" 'Caracteres a serem verificados e sutituidos
            sCaracteresTroca = "   ...  AAAAAACEEEEIIIIDNOOOOOUUUUYYaaaaaaceeeeiiiionooooouuuuyy` "   'Caracteres a serem substituidos             
        End If

        lx = 1 'Posição do caracter a verificar
        tTodos = texto

        ' Rebuilds the text one character at a time; each pass reads the next character from the
        ' original texto through lx.
        Do While tTodos.Length > 0 'Enquanto não tiver verificado tudo
            If InStr(sCaracteres, Mid(tTodos, 1, 1)) > 0 Then
                Mid(tTodos, 1, 1) = Mid(sCaracteresTroca, InStr(sCaracteres, Mid(tTodos, 1, 1)), 1) 'Faz a substituição            
            End If
            tLimpo = tLimpo & Mid(tTodos, 1, 1) 'Concatena os caracteres já verificados
            lx = lx + 1
            tTodos = Mid(texto, lx) 'Rtira os caracteres já verificados
        Loop

        TrocarCaracteresEspeciaisDoTexto = tLimpo
    End Function


    ''' <summary>
    ''' Retorna a data em texto no formato de data curta.
    ''' </summary>
    Public Shared Function FDate(ByVal vntData) As String
        Return CDate(vntData).ToShortDateString()
    End Function

    ''' <summary>
    ''' A 0/1 flag as Boolean: a number other than 0 is True; Nothing, DBNull and empty text are False.
    ''' </summary>
    Public Shared Function CBolI(ByVal valor As Object) As Boolean
        Return Dbl(valor) <> 0
    End Function

    ''' <summary>
    ''' Retorna o valor double de forma segura
    ''' </summary>
    ''' <param name="vntValor">Qualquer valor</param>
    ''' <returns>Double</returns>
    Public Shared Function Dbl(ByVal vntValor) As Double

        ' IsNumeric is checked first, so Nothing, DBNull and non-numeric text return 0 without
        ' reaching CDbl. Both IsNumeric and CDbl follow the current culture.
        If Not IsNumeric(vntValor) OrElse IsDBNull(vntValor) OrElse vntValor.ToString = "" Then
            Return 0
        End If

        Dbl = CDbl(vntValor)

        ' Check for NaN etc. and set to zero.
        If System.Double.IsNaN(Dbl) OrElse Double.IsInfinity(Dbl) Then
            ' A Double argument can already be NaN or Infinity; either is returned as 0.
            Dbl = 0
        End If

        Return Dbl

    End Function

    ''' <summary>
    ''' Verifica se um determinado campo é do tipo especificado, se estão respeitando regras de obrigatoriedade e não estejam com valores estranhos
    ''' </summary>
    ''' <param name="conteudoCampo">Objeto que vai ser avaliado</param>
    ''' <param name="tipoCampo">Tipo do dado, o mesmo pode ser declarado em <see cref="Enumeradores.TipoDoCampo">TipoDoCampo</see></param>
    ''' <param name="tamCampo">Tamanho máximo da string do campo, deixar opcional, caso não seja dimencionado o tamanho não irá validar o mesmo</param>
    ''' <param name="permiteNull">Indica se o valor NULL é aceito</param>
    ''' <param name="permiteVazio">Indica se o valor vazio é aceito</param>
    ''' <param name="conteudoPermitido">Caracteres aceitos como conteúdo do campo, esse parametro é case sensitive</param>
    ''' <returns>True para o campo que está respeitando as premissas e False para os que não estão</returns>
    Public Shared Function CampoValido(ByVal conteudoCampo As String, ByVal tipoCampo As Enumeradores.TipoDoCampo, Optional ByVal tamCampo As Integer = 0, Optional ByVal permiteNull As Boolean = True, Optional ByVal permiteVazio As Boolean = True, Optional ByVal conteudoPermitido As String = "") As Boolean
        Try
            CampoValido = False

            If conteudoCampo Is Nothing Then
                conteudoCampo = String.Empty
            End If

            ' A tamCampo of 0, the default, switches the length check off.
            If conteudoCampo.Length > tamCampo Then
                If tamCampo > 0 Then
                    Exit Function
                End If
            End If

            If Not permiteNull Then
                ' The literal text "NULL", in any case, counts as a null value.
                If IsDBNull(conteudoCampo) OrElse conteudoCampo.ToUpper = "NULL" Then
                    Exit Function
                End If
            End If

            If Not permiteVazio Then
                If conteudoCampo.Trim = String.Empty Then
                    Exit Function
                End If
            End If

            'Caso não é para permitir nulo ou um campo vazio e conteudoCampo seja vazio continua, ou se aceita qualquer coisa e não tem conteudo continua
            Dim preenchidoCorretamente As Boolean = True

            ' Blank or "NULL" content skips the type and allowed-content checks, so it passes
            ' whenever the flags above allowed it.
            If Not IsDBNull(conteudoCampo) And conteudoCampo.ToUpper <> "NULL" And conteudoCampo.Trim <> String.Empty Then
                Select Case tipoCampo
                    Case Enumeradores.TipoDoCampo.Numerico
                        If Not IsNumeric(conteudoCampo) Then
                            Exit Function
                        End If
                    Case Enumeradores.TipoDoCampo.Data
                        If Not IsDate(conteudoCampo) Then
                            Exit Function
                        End If
                End Select

                ' conteudoPermitido is a list of single characters, and the whole field must equal
                ' one of them, compared case-sensitively. With "SN" only "S" or "N" pass, and
                ' content longer than one character fails.
                If conteudoPermitido <> "" Then
                    preenchidoCorretamente = False
                    Dim valorAtual As String

                    Do While conteudoPermitido <> ""
                        valorAtual = conteudoPermitido.Substring(0, 1)
                        If conteudoCampo = valorAtual Then
                            preenchidoCorretamente = True
                            Exit Do
                        End If
                        conteudoPermitido = Mid(conteudoPermitido, 2, conteudoPermitido.Length)
                    Loop
                End If

            End If

            If Not preenchidoCorretamente Then
                Exit Function
            End If

            CampoValido = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o CPF/CNPJ é valido
    ''' </summary>
    ''' <param name="cpfCnpj">String com o CPF/CNPJ a ser validado</param>
    ''' <param name="naturezaJur">Valor da naturezas jurídica da pessoa, pode ser importada da entidade ou usada diretamente <br/>
    ''' Exemplo de uso por enumerador <see cref="Enumeradores.NaturezaJuridica">NaturezaJuridica</see></param>
    ''' <param name="codigoPessoa">Código da pessoa que está sendo validado o CPF / CNPJ</param>
    ''' <param name="status">Status do cadastro (Pode importar a entidade e usar diretamente aqui ou usar o enumerador padrão aqui) </param>
    ''' <param name="tipoCad">Tipo do cadastro, pode usar a entidade diretamente aqui ou usar o enumerador padrão aqui <br/>
    ''' Exemplo de uso por enumerador <see cref="Enumeradores.TipoCadastro">TipoCadastro</see></param>
    ''' <param name="deveSerPreenchidoCpfCnpj">Informa se o <paramref name="cpfCnpj"></paramref> é obrigatório</param>
    ''' <param name="mensAlerta">Retorna no parâmetro a mensagem de erro</param>
    ''' <param name="validaDuplicidade">Valida se existe o cpf / cnpj cadastrado para alguma pessoa</param>
    ''' <returns>False para não valido e True para valido</returns>
    Public Shared Function CpfCnpjValido(ByVal cpfCnpj As String, ByVal naturezaJur As Enumeradores.NaturezaJuridica, ByVal codigoPessoa As Integer, ByVal status As EnumStatus, ByVal temPermissaoParaAlterarValidacaoCpfCnpj As Boolean, ByVal tipoCad As Enumeradores.TipoCadastro, ByVal deveSerPreenchidoCpfCnpj As Boolean, ByRef mensAlerta As String, ByVal validaDuplicidade As Boolean, tipoValidaCPFCNPJ As Enumeradores.TipoValidaCPFCNPJ) As Boolean
        Dim mensagem As New Text.StringBuilder
        Dim nome As String = String.Empty
        Dim configUau As New GerConfiguracoesUAU
        Dim pessoaCoreBS As New GerPessoas

        Try
            ' Starts valid, and each failed check switches it to False. All messages are collected
            ' and returned in mensAlerta.
            CpfCnpjValido = True
            If cpfCnpj Is Nothing Then
                cpfCnpj = String.Empty
            End If

            ' nome stays empty for natures other than Fisica and Juridica, and the messages are
            ' then built without the label.
            Select Case naturezaJur
                Case Enumeradores.NaturezaJuridica.Fisica
                    nome = " CPF "
                Case Enumeradores.NaturezaJuridica.Juridica
                    nome = " CNPJ "
            End Select

            If configUau.DeveValidarCpfCnpj Then
                ' A blank value is an error for external registrations without the override
                ' permission, or when the nature is not NaoSeAplica and the caller requires the
                ' number.
                If (String.IsNullOrEmpty(cpfCnpj.Trim) And tipoCad = Enumeradores.TipoCadastro.Externo And Not temPermissaoParaAlterarValidacaoCpfCnpj) Or (String.IsNullOrEmpty(cpfCnpj.Trim) And naturezaJur <> Enumeradores.NaturezaJuridica.NaoSeAplica And deveSerPreenchidoCpfCnpj) Then
                    mensagem.Append("O CPF / CNPJ não pode ficar em branco.")
                    CpfCnpjValido = False
                ElseIf Not String.IsNullOrEmpty(cpfCnpj.Trim) Then
                    Select Case naturezaJur
                        Case Enumeradores.NaturezaJuridica.Fisica
                            ' Lengths are checked on the raw text, so a CPF must be 11 characters
                            ' and a CNPJ 14, with no punctuation.
                            If cpfCnpj.Length <> 11 Then
                                mensagem.Append("O CPF '" & cpfCnpj & "' está incompleto.")
                                CpfCnpjValido = False
                            End If
                        Case Enumeradores.NaturezaJuridica.Juridica
                            If cpfCnpj.Length <> 14 Then
                                mensagem.Append("O CNPJ '" & cpfCnpj & "' está incompleto.")
                                CpfCnpjValido = False
                            End If
                    End Select
                End If

                ' Autenticação do CPF/CNPJ
                If Not String.IsNullOrEmpty(cpfCnpj.Trim) And CpfCnpjValido Then
                    ' Check digits are verified only when status is Ativos and every earlier check
                    ' passed.
                    If status = EnumStatus.Ativos Then
                        Using rsPros As New GerProspect
                            If Not rsPros.ValidaCPF_CNPJ(cpfCnpj, CByte(IIf(naturezaJur = Enumeradores.NaturezaJuridica.Fisica, 2, 1))) Then
                                mensagem.AppendLine("O número do " & nome & " '" & cpfCnpj & "' é inválido! Certifique-se que o número está digitado corretamente.")
                                CpfCnpjValido = False
                            End If
                        End Using
                    End If
                End If
            End If

            'Esteja preenchido ou não, tem que validar
            'País exterior não valida duplicidade de cpfcnpj
            If validaDuplicidade And configUau.ConsultarConfigGerais("ConfGeral", "WNaoDuplicarCpfCnpj", "-1") = "Sim" Then
                'Pode importar ou colocar uma constante para o valor do enumerador aqui
                If tipoValidaCPFCNPJ = Enumeradores.TipoValidaCPFCNPJ.Importacao Then
                    ' The duplicate search runs even when DeveValidarCpfCnpj is off. The import
                    ' path limits it to active people; other paths search without that filter.
                    If pessoaCoreBS.ExisteCPF_CNPJPessoa(codigoPessoa, cpfCnpj, EnumStatus.Ativos) Then
                        mensagem.AppendLine("Número de " & nome & " '" & cpfCnpj & "' cadastrado para outra pessoa!")
                        CpfCnpjValido = False
                    End If
                Else
                    If pessoaCoreBS.ExisteCPF_CNPJPessoa(codigoPessoa, cpfCnpj) Then
                        mensagem.AppendLine("Número de " & nome & " '" & cpfCnpj & "' cadastrado para outra pessoa!")
                        CpfCnpjValido = False
                    End If
                End If
            End If

            ' mensAlerta is assigned only when no exception is thrown.
            mensAlerta = mensagem.ToString

        Catch ex As Exception
            Throw
        Finally
            If mensagem IsNot Nothing Then mensagem = Nothing
            If configUau IsNot Nothing Then configUau = Nothing
            If pessoaCoreBS IsNot Nothing Then pessoaCoreBS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Tira os caracteres especiais exceto os permim inidos
    ''' </summary>
    Public Shared Function TrocarCaracteresEspeciais(ByVal descricao As String) As String
        Dim TxtRet As String = descricao

        Try
            ' Nothing is returned as Nothing.
            If Not (descricao Is Nothing) Then
                'Tratar aspas
                TxtRet = TxtRet.Replace("'", "`")
                TxtRet = TxtRet.Replace(Chr(34), "`")

                'Tratar pipes
                TxtRet = TxtRet.Replace("|", " ")

            End If

            Return TxtRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function ValidarCodigo(ByVal cododigo As String, Optional ByVal blnSoNumero As Boolean = True, Optional ByVal strCaracterInvalido As String = "", Optional ByVal blnCaracteresValidos As Boolean = True) As ResultadoExecucao
        Try
            Dim indice As Integer
            Dim resultadoExecucao As New ResultadoExecucao()
            Dim caracteresInvalidos As String = "*%'""|?!;,´`^~<> ªº°:+&/\(){}[]=_¹²³£¢¬¨§#@" & Trim(strCaracterInvalido)
            Dim caracteresValidos As String = "ABCDEFGHIJKLMNOPQRSTWUVXYZÇ0123456789"

            resultadoExecucao.Sucesso = True

            ' There are three modes. The default, blnCaracteresValidos, accepts only A–Z (no
            ' accents except Ç) and 0–9 after upper-casing, and ignores blnSoNumero. Otherwise,
            ' blnSoNumero False rejects the listed special characters, space included, plus
            ' strCaracterInvalido. Otherwise every character must be numeric. An empty code passes
            ' every mode.
            If blnCaracteresValidos Then
                For indice = 1 To Len(cododigo)
                    ' Stops at the first rejected character and returns a single message.
                    If InStr(caracteresValidos, Mid(UCase(cododigo), indice, 1)) = 0 Then
                        resultadoExecucao.AddMensagem("Os códigos só devem conter caracteres de A-Z (Sem acentuação) e número de 0-9.")
                        resultadoExecucao.Sucesso = False
                        Return resultadoExecucao
                    End If
                Next
            Else
                If Not blnSoNumero Then
                    For indice = 1 To Len(cododigo)
                        If InStr(caracteresInvalidos, Mid(cododigo, indice, 1)) > 0 Then
                            resultadoExecucao.AddMensagem("Os códigos não devem conter espaços e/ou caracteres especiais (*, %, ', ª)")
                            resultadoExecucao.Sucesso = False

                            Return resultadoExecucao
                        End If
                    Next
                Else
                    For indice = 1 To Len(cododigo)
                        If Not IsNumeric(Mid(cododigo, indice, 1)) Then
                            resultadoExecucao.AddMensagem("O valor do código deve ser um número inteiro!")
                            resultadoExecucao.Sucesso = False

                            Return resultadoExecucao
                        End If
                    Next
                End If
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz o arredondamento de uma variável. Ex: ArredN(valor, Casas Decimais)
    ''' </summary>
    ''' <param name="valor">Valor a ser arredondado.</param>
    ''' <param name="qtdeDecimais">Quantidade de casas décimais. Ex. 4.</param>
    ''' <returns>Double</returns>
    Public Shared Function ArredN(ByVal valor As Double, ByVal qtdeDecimais As Integer) As Double
        Try
            Dim i As Double = 10 ^ qtdeDecimais
            ' Adds 0.5 and floors with Int, so halves always go up toward positive infinity:
            ' ArredN(2.5, 0) = 3 and ArredN(-2.5, 0) = -2. If the product overflows to infinity,
            ' Dbl turns it into 0 and the result is 0.
            Return Int(Dbl(valor * i + 0.5)) / i
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Arredonda um valor para uma quantidade específica de casas decimais, usando a 
    ''' estratégia de arredondamento padrão.
    ''' </summary>
    ''' <param name="valor">Valor a ser arredondado</param>
    ''' <param name="qtdeDecimais">Quantidade de casas decimais</param>
    ''' <param name="mode">Estratégia de arredondamento (default é AwayFromZero)</param>
    ''' <returns>Double</returns>
    Public Shared Function Round(ByVal valor As Double, ByVal qtdeDecimais As Integer, Optional mode As MidpointRounding = MidpointRounding.AwayFromZero) As Double
        Try

            ' AwayFromZero is the default here; Math.Round alone would round halves to even.
            ' Round(-2.5, 0) = -3, unlike ArredN. qtdeDecimais must be 0 to 15, or Math.Round
            ' throws ArgumentOutOfRangeException.
            Return System.Math.Round(valor, qtdeDecimais, mode)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Arredonda para cima (arredondamento de juros)
    ''' </summary>
    ''' <param name="valor">Valor a ser arredondado</param>
    ''' <param name="qtdeDecimais">Quantidade de casas decimais</param>
    ''' <returns>Double</returns>
    Public Shared Function RoundUp(ByVal valor As Double, ByVal qtdeDecimais As Integer) As Double
        Try
            Dim exp As Double = System.Math.Pow(10.0, Convert.ToDouble(qtdeDecimais))

            ' Ceiling moves toward positive infinity: RoundUp(1.231, 2) = 1.24 and RoundUp(-1.239,
            ' 2) = -1.23.
            Return System.Math.Ceiling(valor * exp) / exp

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Instance forwarder to RoundUp; COM clients see instance members, not shared ones.
    ''' </summary>
    Public Function RoundUpCom(ByVal valor As Double, ByVal qtdeDecimais As Integer) As Double
        Return RoundUp(valor, qtdeDecimais)
    End Function

    ''' <summary>
    ''' Faz o truncamento de uma variável. Ex: TruncaN(valor, Casas Decimais)
    ''' </summary>
    ''' <param name="valor">Valor a ser truncado.</param>
    ''' <param name="qtdeDecimais">Quantidade de casas décimais. Ex. 4.</param>
    ''' <returns>Double</returns>
    Public Shared Function TruncaN(ByVal valor As Double, ByVal qtdeDecimais As Byte) As Double
        Try
            ' Fix cuts toward zero: TruncaN(-1.239, 2) = -1.23. The powers of ten are Decimal, so
            ' qtdeDecimais above 28 overflows and throws.
            Return CDec(Fix(CDec(CStr(valor) * CDec(10 ^ qtdeDecimais)))) / CDec(10 ^ qtdeDecimais)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o último dia do mês para uma determinada data.
    ''' </summary>
    ''' <param name="dataOriginal">Data que será utilizada como base na pesquisa.</param>
    ''' <returns>Short</returns>
    Public Shared Function QuantosDiasTemOMes(ByVal dataOriginal As Date) As Short
        Try
            ' Day 31 is already the last day of its month. Any other day goes to the first of the
            ' next month and steps back one day, so any February day in a leap year gives 29.
            If dataOriginal.Day < 31 Then
                dataOriginal = DateAdd(DateInterval.Month, 1, dataOriginal)
                dataOriginal = New Date(dataOriginal.Year, dataOriginal.Month, 1)
                dataOriginal = DateAdd(DateInterval.Day, -1, dataOriginal)
            End If

            Return CShort(dataOriginal.Day)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o primeiro ou último dia do mês de uma determinada data.
    ''' </summary>
    ''' <param name="Tipo">Indica se deve ser retornado o primeiro ou último dia do mês.</param>
    ''' <param name="Data">Data que será utilizada como base na pesquisa.</param>
    ''' <returns>Date</returns>
    Public Shared Function RetornaInicioFimMes(ByVal Tipo As Enumeradores.TipoDataRetorno, ByVal Data As Date) As Date

        ' "MM/yyyy", parsed back by CDate under the current culture, gives the first day of the
        ' month; the end of the month is the next month's first day minus one. Any other Tipo
        ' falls through and returns the default Date.
        Select Case Tipo
            Case Enumeradores.TipoDataRetorno.InicioMes
                Return CDate(Format(Data, "MM/yyyy"))
            Case Enumeradores.TipoDataRetorno.FinalMes
                Return CDate(DateAdd("d", -1, DateAdd("m", 1, Format(Data, "MM/yyyy"))))
        End Select

    End Function

    ''' <summary>
    ''' Calcula a idade de uma pessoa passando a DataNasc.
    ''' </summary>
    ''' <param name="dataNascimento">Data de nascimento da pessoa em questão.</param>
    ''' <returns>Short</returns>
    Public Shared Function CalcularIdade(ByVal dataNascimento As Date, ByVal dataAtual As Date) As Short
        Try
            ' A birth year equal to or after the reference year gives 0, future dates included.
            If Year(dataNascimento) >= Year(dataAtual) Then
                Return 0
            End If
            Dim idade As Short = (Year(dataAtual) - Year(dataNascimento))
            ' The age is one less while the birthday has not yet come in the reference year. A 29
            ' February birthday counts as reached only from 1 March in non-leap years.
            If Month(dataAtual) < Month(dataNascimento) Or (Month(dataAtual) = Month(dataNascimento) And Day(dataAtual) < Day(dataNascimento)) Then
                idade = idade - 1
            End If
            Return idade
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o intervalo entre duas datas, seja em dia, mês, ano.
    ''' </summary>
    ''' <param name="Intervalo">Intervalo a ser retornado (D - dia, M - mês e Y - ano</param>
    ''' <param name="DataInicio">Data inicial</param>
    ''' <param name="DataFinal">Data Final.</param>
    ''' <returns>Integer</returns>
    Public Shared Function DateDiff(ByVal Intervalo As DateInterval, ByVal DataInicio As Date, ByVal DataFinal As Date) As Integer
        Dim diferenca As Integer

        Try
            ' Year and Month count calendar boundaries and ignore the day: 31 December to 1
            ' January of the next year is 1 year, and 31 January to 1 February is 1 month. Day is
            ' the whole days of the TimeSpan, truncated toward zero and negative when DataFinal is
            ' earlier. Any other interval throws.
            Select Case Intervalo
                Case DateInterval.Year
                    'Ano
                    diferenca = DataFinal.Year - DataInicio.Year
                Case DateInterval.Day
                    'Dias
                    diferenca = DataFinal.Subtract(DataInicio).Days
                Case DateInterval.Month
                    'Meses
                    diferenca = (DataFinal.Year - DataInicio.Year) * 12 + DataFinal.Month - DataInicio.Month
                Case Else
                    Throw New Exception("Não implementado no DateDiff")
            End Select

            Return diferenca
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retira todas as caracteres especiais e mantém apenas letras e números.
    ''' </summary>
    ''' <param name="Valor">String que será utilizada na pesquisa.</param>
    ''' <returns>String</returns>
    Public Shared Function ValidaTextoSomenteLetrasNumeros(ByVal Valor As String) As String
        ' Only ASCII letters survive, so accented letters are removed rather than folded: "São
        ' Paulo" gives "SoPaulo". Nothing throws ArgumentNullException.
        Return Regex.Replace(Valor, "[^0-9a-zA-Z]+", String.Empty)
    End Function

    ''' <summary>
    ''' Retira todas as caracteres especiais e mantém apenas números.
    ''' </summary>
    ''' <param name="Valor">String que será utilizada na pesquisa.</param>
    ''' <returns>String</returns>
    Public Shared Function ValidaTextoSomenteNumeros(ByVal Valor As String) As String
        ' ASCII digits only; RetornaApenasNumeros keeps any Unicode digit.
        Return Regex.Replace(Valor, "[^0-9]+", String.Empty)
    End Function

    ''' <summary>
    ''' Converte uma DataNula do VB6 para o NULO do VbNET.
    ''' </summary>
    ''' <param name="DataInformada">Data que será convertida.</param>
    ''' <returns>DateTime</returns>
    Public Shared Function ConverterDataNulaVb6ParaNet(ByVal DataInformada As DateTime) As DateTime
        'Se a data for igual a 30/12/1899, retorna nulo 
        If DataInformada = #12/30/1899# Then
            ' 30/12/1899 is day zero of OLE Automation dates, which VB6 used as an empty date.
            ' Nothing for a Date is DateTime.MinValue, which FormatarDataBD writes as NULL.
            Return Nothing
        End If
        Return DataInformada
    End Function


    ''' <summary>
    ''' Convert para formato do banco, sendo no padrão americano mm/dd/yyyy ou mm/dd/yyyy HH:mm:ss, e devolver o resultado entre aspas simples(').
    ''' </summary>
    ''' <param name="data">Data a ser convertida</param>
    ''' <param name="dataComHora">Informe TRUE para retornar o valor da hora concatenado na data</param>
    ''' <returns>String</returns>
    Public Shared Function FormatarDataBD(ByVal data As DateTime, Optional ByVal dataComHora As Boolean = False) As String
        Try
            'Caso a data não esteja informada
            If data = Nothing Then
                ' DateTime.MinValue, which is what Nothing means for a Date, is written as the
                ' unquoted SQL NULL.
                Return "NULL"
            End If

            Dim formato As String
            If dataComHora Then
                ' The month-first order matches the SET DATEFORMAT mdy issued by RetornaDataSet.
                ' In a custom format "/" is replaced by the current culture's date separator, so
                ' the output depends on that culture using "/".
                formato = "MM/dd/yyyy HH:mm:ss"
            Else
                formato = "MM/dd/yyyy"
            End If

            Return "'" & data.ToString(formato) & "'"

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Formata o valor em reais para uma string de decimais a ser gravada no banco de dados
    ''' </summary>
    ''' <param name="valor">valor a ser gravado em decimal para o banco</param>
    Public Shared Function FormatarValorMoedaBD(ByVal valor As Double) As String
        ' Invariant culture writes a period as decimal separator and no grouping, so 1234.5 gives
        ' "1234.5" whatever the current culture.
        Return valor.ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Formata o valor em reais para uma string de decimais a ser gravada no banco de dados
    ''' </summary>
    ''' <param name="valor">valor a ser gravado em decimal para o banco</param>
    Public Shared Function FormatarValorMoedaBD(ByVal valor As Decimal) As String
        Return valor.ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Função que converte uma data para formato padrão do JS para o uso do plugin datetimepicker
    ''' </summary>
    ''' <param name="valor">String com a data a ser tratada</param>
    Public Shared Function InteroperabilizarData(ByVal valor As String) As String
        ' Only the start of the text is matched, and anything after the matched date stays in the
        ' returned value. Nothing throws ArgumentNullException.
        If Regex.IsMatch(valor, "^[\d{1,2}\/]+\d{2,4}") Then
            Return valor
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Função para converter o valor de um objeto para o tipo informado
    ''' </summary>
    ''' <typeparam name="T">Tipo do objeto a ser convertido</typeparam>
    ''' <param name="valor">Valor a ser convertido em objeto</param>
    Public Shared Function ConverterValorPorTipo(Of T)(valor As Object, Optional retorno As T = Nothing) As T
        ' Nothing or DBNull returns retorno, or T's default when none is given. Other values go
        ' through Convert.ChangeType in the current culture and throw when they cannot be
        ' converted.
        If valor Is Nothing OrElse IsDBNull(valor) Then
            If Not IsNothing(retorno) Then Return retorno
            Return Nothing
        End If
        Return CType(Convert.ChangeType(valor, GetType(T)), T)
    End Function


    ''' <summary>
    ''' Cálculo responsável por validar CEI
    ''' </summary>
    ''' <param name="strCEI">String com o CEI</param>
    ''' <remarks>A entrada do mesmo não aceita mais caracteres de formatação</remarks>
    Public Shared Function ValidaCEI(ByVal strCEI As String) As Boolean
        Try
            ValidaCEI = False

            ' Only a 12-character value is checked; any other length is invalid. A non-digit among
            ' the first eleven characters throws InvalidCastException from the implicit String to
            ' Integer conversion, and Nothing throws at Length.
            If strCEI.Length = 12 Then
                Dim Ind As Integer
                Dim Mult As Integer
                Dim Dig As Integer
                Dim SomaDig As Integer = 0

                For Ind = 1 To 11
                    ' Weights for digits 1 to 11 in order; digit 12 is the check digit.
                    Mult = Choose(Ind, 7, 4, 1, 8, 5, 2, 1, 6, 3, 7, 4)
                    Dig = Mid(strCEI, Ind, 1)
                    SomaDig = SomaDig + (Mult * Dig)
                Next Ind

                ' An all-zero body, with a weighted sum of 0, is rejected.
                If SomaDig = 0 Then
                    Exit Function
                End If

                ' Right(..., 1) and Left(Right(..., 2), 1) are the units and tens digits of the sum,
                ' the tens read from the sum written with at least two digits (a sum of 7 has tens
                ' 0); hundreds are ignored. A sum of 145 gives 5 + 4 = 9.
                SomaDig = CInt(Right(Str(SomaDig), 1)) + CInt(Left(Right(Format(SomaDig, "00"), 2), 1))
                Dig = CInt(Right(strCEI, 1))
                ' The check digit is 10 minus the units digit of that reduced sum, and 10 becomes
                ' 0. A reduced sum of 9 expects 1; a reduced sum of 20 expects 0.
                SomaDig = 10 - CInt(Right(Str(SomaDig), 1))

                If SomaDig > 9 Then
                    SomaDig = 0
                End If

                If SomaDig = Dig Then
                    ValidaCEI = True
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Compares with VB Like after removing combining accents from both sides, so "São Paulo"
    ''' against "*Sao*" is True. strBusca is a Like pattern: it must match the whole value, and *,
    ''' ?, # and [ ] are wildcards. Any exception, including Nothing input or a malformed pattern,
    ''' gives False.
    ''' </summary>
    Public Function TextoContem(strValor As String, strBusca As String) As Boolean

        Try

            Dim strValorNormalizado As String
            Dim strBuscaNormalizado As String

            With New Regex("\p{Mn}", RegexOptions.Compiled)
                strValorNormalizado = .Replace(strValor.Normalize(NormalizationForm.FormD), String.Empty)
                strBuscaNormalizado = .Replace(strBusca.Normalize(NormalizationForm.FormD), String.Empty)
            End With

            Return strValorNormalizado Like strBuscaNormalizado

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Tries providers from newest to oldest and returns the first connection that opens; the
    ''' caller owns it and disposes it. HDR=YES takes row 1 as column names, and IMEX=1 reads
    ''' mixed-type columns as text. Only the last failure is reported.
    ''' </summary>
    Private Shared Function AbrirConexaoExcel(caminhoArquivoExcel As String) As OleDbConnection
        Try
            Dim ExcelCon As New OleDbConnection(String.Format("Provider=Microsoft.ACE.OLEDB.16.0;Data Source={0};Extended Properties='Excel 16.0;HDR=YES;IMEX=1;';", caminhoArquivoExcel))
            ExcelCon.Open()
            Return ExcelCon
        Catch ex As System.Exception
            Try
                Dim ExcelCon As New OleDbConnection(String.Format("Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties='Excel 12.0;HDR=YES;IMEX=1;';", caminhoArquivoExcel))
                ExcelCon.Open()
                Return ExcelCon

            Catch ex2 As System.Exception

                Try
                    ' Jet 4.0 reads only .xls files and exists only for 32-bit processes.
                    Dim ExcelCon As New OleDbConnection(String.Format("Provider=Microsoft.Jet.OLEDB.4.0; Data Source={0};Extended Properties=""Excel 8.0; HDR=Yes;IMEX=1"";", caminhoArquivoExcel))
                    ExcelCon.Open()
                    Return ExcelCon

                Catch ex3 As System.Exception
                    Try
                        Dim pathExcel As String = ""
                        Dim ExcelCon As New OleDbConnection("Driver={Microsoft Excel Driver (*.xls)}; FIL=excel 8.0;DefaultDir=" & pathExcel & String.Format(";MaxBufferSize=2048;PageTimeout=5;ReadOnly=0;DBQ={0};", caminhoArquivoExcel))
                        ExcelCon.Open()
                        Return ExcelCon

                    Catch ex4 As System.Exception
                        Throw New System.Exception("Não foi localizado nesse computador nenhum driver para abertura/criação de arquivos (EXCEL *.xls, .xlsx), que possa abrir/criar a planilha selecionada, " & vbCrLf & "ou o arquivo está aberto por outro processo e seja nescessário reiniciar a janela de importação do UAU." & "")
                    End Try
                End Try
            End Try
        End Try
    End Function

    Public Shared Function ConvertExcelToDataTable(caminhoArquivoExcel As String) As DataSet
        Dim ds As New DataSet()
        Try
            ' CSV files do not use the OLE DB drivers. The table gets the "$"-suffixed form that
            ' OLE DB gives Excel sheet names.
            If Path.GetExtension(caminhoArquivoExcel).ToLower = ".csv" Then

                Dim dt As New DataTable("Estrutura$")
                Dim linhas As String() = System.IO.File.ReadAllLines(caminhoArquivoExcel, System.Text.Encoding.UTF8)

                ' An empty file returns a DataSet with no table.
                If linhas.Length = 0 Then Return ds

                ' A plain split on ';': quoted fields are not unquoted, values beyond the header
                ' count are dropped, and missing ones stay DBNull. Duplicate header names make
                ' Columns.Add throw DuplicateNameException.
                Dim colunas As String() = linhas(0).Split(";"c)

                For Each coluna In colunas
                    dt.Columns.Add(coluna.Trim())
                Next

                For i As Integer = 1 To linhas.Length - 1

                    ' Blank lines are skipped.
                    If String.IsNullOrWhiteSpace(linhas(i)) Then Continue For

                    Dim valores = linhas(i).Split(";"c)
                    Dim dr As DataRow = dt.NewRow()

                    For j = 0 To Math.Min(colunas.Length, valores.Length) - 1
                        dr(j) = valores(j).Trim()
                    Next
                    dt.Rows.Add(dr)

                Next
                ds.Tables.Add(dt)
                Return ds
            End If

            Using ExcelCon As OleDbConnection = AbrirConexaoExcel(caminhoArquivoExcel)
                Dim dt As DataTable

                ' create data table for whole workbook
                dt = ExcelCon.GetSchema("Tables")
                ' Sheet names end with "$" and are quoted when they contain spaces, hence the
                ' quote removal. _FilterDatabase entries are hidden ranges Excel creates for
                ' AutoFilter, not sheets. CopyToDataTable throws InvalidOperationException when no
                ' row matches.
                If dt IsNot Nothing Then

                    ' get all worksheet names
                    dt = (From dataRow In dt
                            Where Not dataRow("TABLE_NAME").ToString.ToLower.Contains("filterdatabase") AndAlso dataRow("TABLE_NAME").ToString.Replace("'", "").EndsWith("$")
                            Select dataRow).CopyToDataTable

                    ' loop through all worksheets
                    For i As Int32 = 0 To dt.Rows.Count - 1
                        ' Each sheet becomes a table named like its schema entry, "$" included.
                        ds = RetornaDataTableDaPlanilhaExcel(ds, ExcelCon, String.Format("SELECT * FROM [{0}]", dt.Rows(i)("TABLE_NAME").ToString.Trim), dt.Rows(i)("TABLE_NAME").ToString.Trim)
                    Next

                End If
                ExcelCon.Close()
            End Using
        Catch ex As Exception
            Throw
        End Try
        Return ds
    End Function

    Public Shared Function ConvertExcelToDataTable(caminhoArquivoExcel As String, planilha As String) As DataSet
        Dim ds As New DataSet()
        Try
#Region "Passa pelos dados alterando apenas a planilha encontrada"
            Using ExcelCon As OleDbConnection = AbrirConexaoExcel(caminhoArquivoExcel)
                Dim dt As DataTable

                ' create data table for whole workbook
                dt = ExcelCon.GetSchema("Tables")
                ' The requested sheet is matched ignoring case, quotes and "$", so "Plan1" and
                ' "plan1$" select a sheet listed as Plan1$ or 'Plan1$'. This overload has no CSV
                ' branch, and no match leaves the DataSet empty.
                If dt IsNot Nothing Then

                    ' get all worksheet names
                    dt = (From dataRow In dt
                            Where Not dataRow("TABLE_NAME").ToString.ToLower.Contains("filterdatabase") AndAlso dataRow("TABLE_NAME").ToString.Replace("'", "").EndsWith("$")
                             Select dataRow).CopyToDataTable

                    ' loop through all worksheets
                    For i As Int32 = 0 To dt.Rows.Count - 1
                        ' add each worksheet data to dataset
                        If dt.Rows(i)("TABLE_NAME").ToString.Trim.Replace("'", "").Replace("$", "").ToLower = planilha.Replace("$", "").ToLower Then
                            ds = RetornaDataTableDaPlanilhaExcel(ds, ExcelCon, String.Format("SELECT * FROM [{0}]", dt.Rows(i)("TABLE_NAME").ToString.Trim), dt.Rows(i)("TABLE_NAME").ToString.Trim)
                        End If
                    Next

                End If
                ExcelCon.Close()
            End Using
#End Region

        Catch ex As Exception
            Throw
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' The attribute lets the catch below receive corrupted-state exceptions, such as access
    ''' violations raised inside the native driver, which .NET otherwise does not deliver to managed
    ''' catch blocks.
    ''' </summary>
    <HandleProcessCorruptedStateExceptions()>
    Private Shared Function RetornaDataTableDaPlanilhaExcel(ds As DataSet, objConn As OleDbConnection, Sintaxe As String, tableName As String) As DataSet

        Try
            Dim cmd As New OleDb.OleDbCommand()
            Dim oleda As New OleDb.OleDbDataAdapter()

            cmd.Connection = objConn
            cmd.CommandType = CommandType.Text
            cmd.CommandText = Sintaxe

            Dim oleExcel As New OleDbDataAdapter(cmd)

            ' Fill appends to a table of the same name if ds already has one.
            oleExcel.Fill(ds, tableName)

            Return ds

        Catch ex As Exception
            Throw New System.Exception(String.Format("Ocorreu um erro ao tentar abrir a planilha {0} do arquivo do Excel. Isso pode ocorrer por vários motivos. Verifique se a planilha não está protegida por outro aplicativo. Feche e tente novamente. Mensagem: {1}", tableName, ex.Message))
        End Try

    End Function

    Public Shared Function Trunc(valor As Double, casasDecimais As Integer) As Double
        ' fator is an Integer, so casasDecimais above 9 overflows (10^10 exceeds Int32) and throws
        ' before the Try. Trunc(2.789, 2) = 2.78, because Fix cuts toward zero.
        Dim fator As Integer = CInt(10 ^ casasDecimais)

        Try
            Return Fix(valor * fator) / fator
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function ConverterRecordSetToDataSet(Rs As Object) As DataSet
        Dim ds As New DataSet()
        Dim dt As New DataTable
        Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, Rs)
        ' The unnamed table receives the DataSet's default name, "Table1".
        ds.Tables.Add(dt)
        Return ds
    End Function

    ''' <summary>
    ''' Converte uma DataTable para um Recordset
    ''' </summary>
    ''' <param name="inTable">DataTable</param>
    ''' <returns>Recordset</returns>
    Public Shared Function ConverterDataTableToRecordset(ByVal inTable As DataTable, Optional ByVal QtdePrimeirasColunasTipoVarchar As Integer = -1) As UAUADODB.Recordset
        ' Builds a disconnected client-side recordset. Fields are appended before Open, as ADO
        ' requires for a recordset with no source, and rows are copied by ordinal.
        Try
            Dim Rs As UAUADODB.Recordset
            Rs = New UAUADODB.Recordset() With {.CursorLocation = UAUADODB.CursorLocationEnum.adUseClient}

            Dim fields As UAUADODB.Fields = Rs.Fields
            Dim Clmn As DataColumnCollection = inTable.Columns
            Dim i As Integer = 1

            For Each Col As DataColumn In Clmn
                ' The first QtdePrimeirasColunasTipoVarchar columns become adVarChar whatever
                ' their .NET type; -1, the default, converts every column by its type.
                If i <= QtdePrimeirasColunasTipoVarchar Then
                    fields.Append(Col.ColumnName, UAUADODB.DataTypeEnum.adVarChar, Col.MaxLength, If(Col.AllowDBNull, UAUADODB.FieldAttributeEnum.adFldIsNullable, UAUADODB.FieldAttributeEnum.adFldUnspecified), Nothing)
                Else
                    fields.Append(Col.ColumnName, ConverterTipo(Col.DataType), Col.MaxLength, If(Col.AllowDBNull, UAUADODB.FieldAttributeEnum.adFldIsNullable, UAUADODB.FieldAttributeEnum.adFldUnspecified), Nothing)
                End If
                i = i + 1
            Next

            Try
                Rs.Open(CursorType:=UAUADODB.CursorTypeEnum.adOpenStatic, LockType:=UAUADODB.LockTypeEnum.adLockOptimistic, Options:=0)
            Catch ex As Exception
                ' If Open fails, the recordset is returned unopened, with its field definitions
                ' and no rows, instead of throwing.
                Return Rs
            End Try

            For Each Row As DataRow In inTable.Rows
                Rs.AddNew()
                For j = 0 To Clmn.Count - 1
                    ' DBNull & "" is "", so DBNull and empty strings pass through unchanged. Any
                    ' other value is passed as its trimmed text, and GetValorDataRow formats it
                    ' for the field type.
                    fields(j).Value = GetValorDataRow(If(Not String.IsNullOrEmpty(Row(j) & "") = True, Row(j).ToString.Trim, Row(j)), fields(j).Type)
                Next
            Next

            Return Rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converte uma DataTable somente com as colunas passadas por parâmetro para um Recordset
    ''' </summary>
    ''' <param name="inTable">DataTable</param>
    ''' <returns>Recordset</returns>
    Public Shared Function ConverterDataTableToRecordset(ByVal inTable As DataTable, ByVal colunas As List(Of String), Optional ByVal QtdePrimeirasColunasTipoVarchar As Integer = -1) As UAUADODB.Recordset
        Try
            Dim Rs As UAUADODB.Recordset
            Rs = New UAUADODB.Recordset() With {.CursorLocation = UAUADODB.CursorLocationEnum.adUseClient}

            Dim fields As UAUADODB.Fields = Rs.Fields
            Dim Clmn As DataColumnCollection = inTable.Columns
            Dim i As Integer = 1

            For Each Col As DataColumn In Clmn

                ' A column is kept when any entry of colunas contains its name, ignoring case, so
                ' an entry "CodigoObra" also keeps a column named "Codigo". The varchar count
                ' applies to the first kept columns, because i counts only kept ones.
                If colunas.FindIndex(Function(x) x.ToLower.Contains(Col.ColumnName.ToLower)) <> -1 Then

                    If i <= QtdePrimeirasColunasTipoVarchar Then
                        fields.Append(Col.ColumnName, UAUADODB.DataTypeEnum.adVarChar, Col.MaxLength, If(Col.AllowDBNull, UAUADODB.FieldAttributeEnum.adFldIsNullable, UAUADODB.FieldAttributeEnum.adFldUnspecified), Nothing)
                    Else
                        fields.Append(Col.ColumnName, ConverterTipo(Col.DataType), Col.MaxLength, If(Col.AllowDBNull, UAUADODB.FieldAttributeEnum.adFldIsNullable, UAUADODB.FieldAttributeEnum.adFldUnspecified), Nothing)
                    End If
                    i = i + 1
                End If
            Next

            ' Unlike the other overload, a failed Open throws here.
            Rs.Open(CursorType:=UAUADODB.CursorTypeEnum.adOpenStatic, LockType:=UAUADODB.LockTypeEnum.adLockOptimistic, Options:=0)

            For Each Row As DataRow In inTable.Rows
                Rs.AddNew()
                For j = 0 To fields.Count - 1
                    ' Field order no longer matches the DataTable, so each field finds its column
                    ' by name, ignoring case.
                    For Each Col As DataColumn In Clmn
                        If Col.ColumnName.ToLower = fields(j).Name.ToLower Then
                            fields(j).Value = GetValorDataRow(If(Not String.IsNullOrEmpty(Row(Col) & "") = True, Row(Col).ToString.Trim, Row(Col)), fields(j).Type)
                            Exit For
                        End If
                    Next
                Next
            Next

            Return Rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Formats a value for an ADO field type. DBNull, and types that are neither text nor numeric,
    ''' pass unchanged.
    ''' </summary>
    Public Shared Function GetValorDataRow(value As Object, tipo As UAUADODB.DataTypeEnum) As Object
        If IsDBNull(value) = True Then
            Return value
        End If
        Select Case tipo
            Case UAUADODB.DataTypeEnum.adVarChar, UAUADODB.DataTypeEnum.adLongVarChar, UAUADODB.DataTypeEnum.adLongVarWChar
                'tratamento para string apenas para poder remover caracteres corrompidos que causavam erro no UAU.
                Return value.ToString().Replace(ChrW(137), "").Replace("″", Chr(34))
            Case UAUADODB.DataTypeEnum.adCurrency, UAUADODB.DataTypeEnum.adDouble, UAUADODB.DataTypeEnum.adDecimal, UAUADODB.DataTypeEnum.adNumeric
                ' Str writes a period as decimal separator in any culture and puts a space before
                ' non-negative numbers, which Trim removes. The number 1234.5 becomes "1234.5".
                Return Str(value).Trim
            Case Else
                Return value
        End Select
    End Function

    'Converte o tipo da coluna do DataTable para o tipo do campo do Recordset
    Private Shared Function ConverterTipo(columnType As System.Type) As UAUADODB.DataTypeEnum
        Try
            Dim result As UAUADODB.DataTypeEnum
            Select Case columnType.UnderlyingSystemType.ToString()
                Case "System.Boolean"
                    result = UAUADODB.DataTypeEnum.adBoolean
                Case "System.Byte"
                    result = UAUADODB.DataTypeEnum.adUnsignedTinyInt
                Case "System.Char"
                    result = UAUADODB.DataTypeEnum.adChar
                Case "System.DateTime"
                    result = UAUADODB.DataTypeEnum.adDate
                Case "System.Decimal"
                    ' adCurrency is fixed-point with four decimal places, so a Decimal keeps four
                    ' places in the recordset.
                    result = UAUADODB.DataTypeEnum.adCurrency
                Case "System.Double"
                    result = UAUADODB.DataTypeEnum.adDouble
                Case "System.Int16"
                    result = UAUADODB.DataTypeEnum.adSmallInt
                Case "System.Int32"
                    result = UAUADODB.DataTypeEnum.adInteger
                Case "System.Int64"
                    result = UAUADODB.DataTypeEnum.adBigInt
                Case "System.SByte"
                    result = UAUADODB.DataTypeEnum.adTinyInt
                Case "System.Single"
                    result = UAUADODB.DataTypeEnum.adSingle
                Case "System.UInt16"
                    result = UAUADODB.DataTypeEnum.adUnsignedSmallInt
                Case "System.UInt32"
                    result = UAUADODB.DataTypeEnum.adUnsignedInt
                Case "System.UInt64"
                    result = UAUADODB.DataTypeEnum.adUnsignedBigInt
                Case Else
                    ' String, and every type not listed (Guid, TimeSpan, byte arrays), is written
                    ' as adVarChar.
                    result = UAUADODB.DataTypeEnum.adVarChar
            End Select
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se objeto é valido
    ''' </summary>
    Public Shared Function ValidaIntervaloDatetime(ByVal DataVerificar As Date) As Boolean
        Try
            ' These are the bounds of SQL Server's datetime type, and both are exclusive:
            ' 01/01/1753 00:00:00 itself and any time on 31/12/9999 fail. The literals are
            ' day-first and Date.Parse follows the current culture, so a month-first culture
            ' throws FormatException on the second one.
            If DataVerificar > Date.Parse("01/01/1753 00:00:00") And DataVerificar < Date.Parse("31/12/9999 00:00:00") Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function ConverterToBase64(conteudo As String) As String
        Try
            ' Encodes the UTF-8 bytes, so "ç" takes two bytes before encoding. Nothing throws
            ' ArgumentNullException.
            Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(conteudo))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Função para abreviar as palavras usadas nos endereços
    ''' </summary>
    ''' <param name="strPalavra">Palavra a ser abreviada</param>
    Public Shared Function AbreviarEnderecos(ByVal strPalavra As String) As String
        Dim strSql As String
        Dim strTag() As String
        Dim blnAchou As Boolean
        Dim lx As Integer
        Dim rs As Repositorio.Cidades = New Repositorio.Cidades

        strTag = Split(TrocarCaracteresEspeciais(strPalavra), " ")

        ' Each space-separated word is looked up in Dicionario. A found abbreviation replaces
        ' every occurrence of that word as a substring of the whole text, inside longer words too.
        For lx = 0 To UBound(strTag)

            strSql = "SELECT Abreviada_dic FROM Dicionario WHERE Tag_dic = '" & strTag(lx) & "' AND Ativo_dic = 0"
            blnAchou = rs.LoadFromSqlRepository(strSql, Nothing)

            ' BOF False means the lookup returned a row.
            If rs.DefaultView.BOF = False Then
                strPalavra = Replace(strPalavra, strTag(lx), CStr(rs.DefaultView.Fields("Abreviada_dic").Value))
            End If
        Next

        AbreviarEnderecos = strPalavra

    End Function

    ''' <summary>
    ''' Função que retorna um um newRecordset com os campos selecionados
    ''' </summary>
    Public Shared Function MontarFieldsRecordset(rs As UAUADODB.Recordset, columnsList As List(Of String), selectedItemsPosition As List(Of Double)) As UAUADODB.Recordset
        Dim lista As New UAUADODB.Recordset, fieldName As String, newType As UAUADODB.DataTypeEnum
        Dim nomeColuna As String
        Try
            ' Builds a new recordset with the listed columns and copies only the rows at the given
            ' bookmarks. Numeric becomes Double, Boolean becomes Integer and timestamps become
            ' text. A name missing from rs throws on lookup and is added below as a 100-character
            ' text field.
            For Each nomeColuna In columnsList
                Try
                    Dim coluna As UAUADODB.Field = rs.Fields(nomeColuna.Trim)
                    If (Not IsNothing(coluna)) Then
                        Select Case coluna.Type
                            Case UAUADODB.DataTypeEnum.adNumeric
                                newType = UAUADODB.DataTypeEnum.adDouble
                            Case UAUADODB.DataTypeEnum.adBoolean
                                newType = UAUADODB.DataTypeEnum.adInteger
                            Case UAUADODB.DataTypeEnum.adDBTimeStamp
                                newType = UAUADODB.DataTypeEnum.adVarChar
                            Case Else
                                newType = coluna.Type
                        End Select
                        lista.Fields.Append(coluna.Name, newType, coluna.DefinedSize, coluna.Attributes)
                    End If
                Catch ex As Exception
                    ' Columns absent from rs end up here, and every copied row gets "" in them.
                    lista.Fields.Append(nomeColuna.Trim, UAUADODB.DataTypeEnum.adVarChar, 100, UAUADODB.FieldAttributeEnum.adFldUpdatable)
                End Try
            Next

            ' With no fields, the recordset is returned unopened.
            If lista.Fields.Count Then
                lista.Open()

                For Each index As Double In selectedItemsPosition
                    ' This moves rs's current record, so rs is left on the last selected bookmark.
                    rs.Bookmark = index
                    lista.AddNew()

                    For i As Integer = 0 To lista.Fields.Count - 1
                        fieldName = lista.Fields(i).Name
                        Try
                            If rs.Fields(fieldName).Type = UAUADODB.DataTypeEnum.adDBTimeStamp Then
                                If rs.Fields(fieldName).Value & "" <> "" AndAlso IsDate(rs.Fields(fieldName).Value & "") Then
                                    ' Timestamps are written as dd/MM/yyyy text without the time;
                                    ' empty or unparsable values become "".
                                    lista.Fields(fieldName).Value = Format(rs.Fields(fieldName).Value, "dd/MM/yyyy")
                                Else
                                    lista.Fields(fieldName).Value = ""
                                End If
                            ElseIf lista.Fields(fieldName).Type = UAUADODB.DataTypeEnum.adInteger AndAlso IsNumeric(rs.Fields(fieldName).Value) Then
                                ' CInt(True) is -1, so Abs stores Boolean True as 1.
                                lista.Fields(fieldName).Value = Math.Abs(CInt(rs.Fields(fieldName).Value))
                            Else
                                lista.Fields(fieldName).Value = rs.Fields(fieldName).Value
                            End If
                        Catch ex As Exception
                            ' Any per-field failure leaves "" in that field, and the copy
                            ' continues.
                            lista.Fields(fieldName).Value = ""
                        End Try
                    Next
                Next
            End If

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função para validar se um valor tem a precisão correta
    ''' </summary>
    Public Shared Function ValidarQuantidadeDeCasasDecimais(valor As Decimal, quantidade As Int16) As Boolean

        Dim valido As Boolean = True
        Dim resto As New Decimal

        Try
            ' The fractional part, scaled by 10^quantidade, must be whole. 1,234 passes for 3
            ' places and fails for 2, since 0,234 × 100 = 23,4. Whole numbers always pass.
            resto = valor - Decimal.Truncate(valor)

            If resto <> 0 Then
                resto = resto * (10 ^ quantidade)
                resto = resto - Decimal.Truncate(resto)
                valido = (resto = 0)
            End If

            Return valido

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função para qualquer tipo de Object retornar o Default dele
    ''' </summary>
    Public Shared Function GetDefaultValue(ByVal type As Type) As Object

        ' Gives the zero value for public or primitive value types, such as 0 for Integer and
        ' False for Boolean. Reference types, open generic types, non-public structures and
        ' Nullable(Of T) give Nothing.
        If Not type Is Nothing AndAlso type.IsValueType AndAlso type.ContainsGenericParameters = False Then

            If type.IsPrimitive OrElse type.IsNotPublic = False Then
                Return Activator.CreateInstance(type)
            End If

        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Função para tentar "converter um valor de um objeto para um tipo passado pelo método"
    ''' </summary>
    ''' <param name="value">Valor do objeto em questão</param>
    ''' <param name="T">Tipo a ser convertido </param>
    ''' <param name="nameColumn">Nome da coluna da qual está sendo convertido, usado para demostrar erro ao usuário.</param>
    Public Shared Function ChangeTypeDefaultNoError(ByVal value As Object, ByVal T As Type, ByVal nameColumn As String) As Object
        Try

            Dim result As Object = Nothing
            ' A Nullable(Of T) target is converted through its underlying type, since
            ' Convert.ChangeType cannot target Nullable.
            Dim someType As Type = IIf(Nullable.GetUnderlyingType(T) Is Nothing, T, Nullable.GetUnderlyingType(T))

            Try
                ' When the current-culture conversion throws, the invariant culture is tried.
                result = Convert.ChangeType(value, someType)
            Catch ex As Exception
                'Se cair aqui provavelmente esta tratando um Integer com string somente com "zeros" 
                'ele acaba não convertendo, agora use o "GetCulture" para dar um parse ao invés do convert
                result = Convert.ChangeType(value, someType, System.Globalization.CultureInfo.InvariantCulture)
            End Try

            Return result
        Catch ex As Exception
            'Verifica se tem ENUM equivalente
            Dim enumType As Type = If(Nullable.GetUnderlyingType(T), T)
            If enumType.IsEnum AndAlso value IsNot Nothing Then
                Try
                    Return [Enum].Parse(enumType, value)
                Catch exEnum As Exception
                    Throw New Exception($"O valor [{value}] vindo do banco de dados para o campo [{nameColumn}], não é equivalente a uma conversão implicita para o enumerador.")
                End Try
            Else
                Return GetDefaultValue(T)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Pega no BD a descrição do campo.
    ''' </summary>
    ''' <param name="tabela">Qual tabela</param>
    ''' <param name="campo">Qual campo na tabela</param>
    ''' <returns>String com a descrição do campo</returns>
    Public Shared Function BuscarDescricaoBDCampo(ByVal tabela As String, ByVal campo As String) As String
        Try

            ' class = 1 limits the catalog search to properties on objects and columns. Every
            ' extended property name matches, and the first row's value is returned.
            Dim strBuscaComando As String = String.Format("
SELECT t.name                   AS Tabela,
       c.name                   AS Coluna,
       VALUE                    AS DescricaoColuna
FROM   sys.extended_properties  AS ep
INNER JOIN sys.tables    AS t
   ON  ep.major_id = t.object_id
INNER JOIN sys.columns   AS c
   ON  ep.major_id = c.object_id
   AND ep.minor_id = c.column_id
WHERE  class = 1
       AND t.name = '{0}'
       AND c.name = '{1}';", Replace(tabela, "'", "''"), Replace(campo, "'", "''"))

            Dim BusRepTabRet As New TabRet

            ' No row gives "".
            If (BusRepTabRet.LoadFromSqlRepository(strBuscaComando, Nothing)) Then
                Return BusRepTabRet.DefaultView.Fields("DescricaoColuna").Value
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function VerificarURLValida(url As String) As Boolean
        Try
            ' Relative addresses return False.
            Return Uri.IsWellFormedUriString(url, UriKind.Absolute)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function FileEncoderIsUTF8(filePath As String) As Boolean
        Using stream As Stream = New MemoryStream(File.ReadAllBytes(filePath))
            ' The exception fallback makes any invalid UTF-8 byte sequence throw, which returns
            ' False. A UTF-16 or UTF-32 byte order mark switches the reader's encoding, which also
            ' returns False. Pure ASCII and empty files return True. The whole file is read into
            ' memory.
            Dim codificacao = System.Text.Encoding.GetEncoding("utf-8", New System.Text.EncoderExceptionFallback(), New System.Text.DecoderExceptionFallback())
            Using reader As New StreamReader(stream, codificacao, detectEncodingFromByteOrderMarks:=True, bufferSize:=1024, leaveOpen:=True)
                Try

                    ' Reading to the end is what forces every byte through the decoder.
                    Do While Not reader.EndOfStream
                        reader.ReadLine()
                    Loop

                    Return reader.CurrentEncoding.BodyName.ToLower() = "utf-8"
                Catch ex As Exception
                    Return False
                End Try
            End Using

        End Using
    End Function

    Public Shared Function FileEncoderXMLIsUTF8(fileXML As String) As Boolean
        Using stream As Stream = New MemoryStream(Encoding.UTF8.GetBytes(fileXML))
            Dim codificacao = System.Text.Encoding.GetEncoding("utf-8", New System.Text.EncoderExceptionFallback(), New System.Text.DecoderExceptionFallback())
            Using reader As New StreamReader(stream, codificacao, detectEncodingFromByteOrderMarks:=True, bufferSize:=1024, leaveOpen:=True)
                Try

                    Do While Not reader.EndOfStream
                        reader.ReadLine()
                    Loop

                    Return reader.CurrentEncoding.BodyName.ToLower() = "utf-8"
                Catch ex As Exception
                    Return False
                End Try
            End Using

        End Using
    End Function

    Public Shared Function VerificaAnoBissexto(ano As Integer) As Boolean
        Dim resposta As Boolean = False
        Try
            ' Gregorian rule: 1900 is not a leap year; 2000 and 2024 are.
            If ano Mod 4 = 0 Then
                If ano Mod 100 = 0 Then
                    If ano Mod 400 = 0 Then
                        resposta = True
                    End If
                Else
                    resposta = True
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

        Return resposta
    End Function

    ''' <summary>
    ''' Abre planilha do excel e retorna um DataSet
    ''' </summary>
    ''' <param name="pathFile">Local onde está o arquivo</param>
    ''' <param name="UsarRow1ComoColuna">Transforma a primeira linha de cada aba em coluna dentro de um DataTable</param>
    ''' <param name="ManterOrdemRows">Mantém a ordem das linhas $MUDAR COLUNAS EM QUE NÃO TEM CABEÇALHO PARA COLUNA_1</param>
    ''' <param name="PlanilhaUnica">(INT) Pode ser setada para o indice da planilha que se deseja preencher, caso aja apenas uma planilha.</param>
    ''' <returns>Dataset</returns>
    Public Shared Function OpenExcelToDataSet(ByVal pathFile As String, Optional ByVal UsarRow1ComoColuna As Boolean = True, Optional ByVal ManterOrdemRows As Boolean = True, Optional ByVal PlanilhaUnica As Integer = -1, Optional ByVal IgnorarLinhaVazia As Boolean = False, Optional ByVal nomePlanilha As String = "", Optional ByVal mantemNomeAbaDaPlanilha As Boolean = False) As DataSet
        Try
            Dim ds As New DataSet
            Dim package = New ExcelPackage(New FileInfo(pathFile))

            ' -1 reads every worksheet in parallel, so tables may be added in any order. Otherwise
            ' a non-empty nomePlanilha takes precedence over the index, and "$" is removed so OLE
            ' DB style names such as "Plan1$" also work.
            If PlanilhaUnica = -1 Then
                Parallel.ForEach(package.Workbook.Worksheets, Sub(sheet) ds.Tables.Add(OpenExcelToDataSetPlanilha(sheet, UsarRow1ComoColuna, ManterOrdemRows, IgnorarLinhaVazia, mantemNomeAbaDaPlanilha)))
            Else
                Dim worskSheet As ExcelWorksheet

                If Not String.IsNullOrEmpty(nomePlanilha) Then
                    worskSheet = package.Workbook.Worksheets(nomePlanilha.Replace("$", ""))
                Else
                    worskSheet = package.Workbook.Worksheets(PlanilhaUnica)
                End If

                ds.Tables.Add(OpenExcelToDataSetPlanilha(worskSheet, UsarRow1ComoColuna, ManterOrdemRows, IgnorarLinhaVazia, mantemNomeAbaDaPlanilha))
            End If

            Return ds
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna todas as planilhas nomeadas do excel
    ''' </summary>
    ''' <param name="pathFile">Local onde está o arquivo</param>
    ''' <returns>Retorna La Lista de Planilhas</returns>
    Public Shared Function NomesPlanilhasExcel(ByVal pathFile As String) As List(Of String)
        Dim retorno As New List(Of String)

        Try
            Dim package = New ExcelPackage

            ' Any failure, including an unreadable file, yields an empty list instead of an
            ' exception.
            Try
                package = New ExcelPackage(New FileInfo(pathFile))
            Catch ex As Exception
                Return retorno
            End Try

            Parallel.ForEach(package.Workbook.Worksheets, Sub(sheet) retorno.Add(sheet.Name))

            Return retorno

        Catch ex As Exception
            Return retorno
        End Try
    End Function

    Public Shared Function BuscaIndicePlanilhaExcel(pathFile As String, nomeAba As String) As Integer
        Dim retorno As Integer = -1
        Dim excelWb As ExcelPackage = New ExcelPackage()

        Try
            excelWb = New ExcelPackage(New FileInfo(pathFile))

            For Each planilhaFoundExcel As ExcelWorksheet In excelWb.Workbook.Worksheets

                ' Exact, case-sensitive name match; -1 when no sheet matches or the file cannot be
                ' opened.
                If planilhaFoundExcel.Name = nomeAba Then
                    retorno = planilhaFoundExcel.Index
                    Exit For
                End If

            Next

            Return retorno
        Catch ex As Exception
            Return retorno
        End Try
    End Function

    ''' <summary>
    ''' Formata o CPF / CNPJ / CEI
    ''' </summary>
    ''' <param name="strCpfCnpj">String para ser formatada</param>
    ''' <param name="bytTipo">Tipo do CPF pode ser usado o Enum <see cref="Talledex.UAU.DAL.TipoCPFCNPJ">TipoCPFCNPJ</see></param>
    ''' <param name="blnConcLabel">True para concatenar o label padrão</param>
    Public Shared Function FormataCpfCnpj(ByVal strCpfCnpj As String, ByVal bytTipo As Byte, ByVal blnConcLabel As Boolean) As String

        Dim strCpfFormat As String = ""

        Try
            If Trim(strCpfCnpj) = "" Then
                Return ""
            End If

            ' 0 is CPF, 1 CNPJ and 2 CEI; any other type returns "". Blank input returns ""
            ' without a label. FormatarCpfCnpj applies the masks.
            strCpfFormat = FormatarCpfCnpj(strCpfCnpj, bytTipo, blnConcLabel)

            Return strCpfFormat

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retirar caracteres especiais
    ''' </summary>
    Public Shared Function RetirarCaracterEsquerda(ByVal strValor As String, ByVal strCaracter As String) As String
        Dim intX As Integer

        Try
            strValor = Trim(strValor)

            ' Removes every leading repetition of strCaracter after trimming: ("000123", "0")
            ' gives "123", and ("ababX", "ab") gives "X". The loop bound caps the passes at the
            ' text length plus one.
            For intX = 0 To Len(strValor)
                If Mid(strValor, 1, Len(strCaracter)) <> strCaracter Then
                    Exit For
                End If
                strValor = Mid(strValor, (Len(strCaracter) + 1), Len(strValor))
            Next

            Return strValor

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Formata o CPF / CNPJ / CEI
    ''' </summary>
    ''' <param name="strCpfCnpj">String para ser formatada</param>
    ''' <param name="bytTipo">Tipo do CPF <see cref="Enumeradores.TipoCPFCNPJ">TipoCPFCNPJ</see></param>
    ''' <param name="blnConcLabel">True para concatenar o label padrão</param>
    Public Shared Function FormatarCpfCnpj(ByVal strCpfCnpj As String, ByVal bytTipo As Byte, ByVal blnConcLabel As Boolean) As String
        Dim strCpfFormat As String = ""

        Try
            If String.IsNullOrWhiteSpace(strCpfCnpj) Then
                Return ""
            End If

            Select Case bytTipo
                Case Enumeradores.TipoCPFCNPJ.Fisica
                    ' A value of the wrong length comes back unchanged and without a label.
                    If strCpfCnpj.Length <> 11 Then
                        Return strCpfCnpj
                    End If

                    ' "12345678901" gives "123.456.789-01".
                    strCpfFormat = String.Format("{0}.{1}.{2}-{3}", strCpfCnpj.Substring(0, 3), strCpfCnpj.Substring(3, 3), strCpfCnpj.Substring(6, 3), strCpfCnpj.Substring(9, 2))

                    If blnConcLabel Then
                        strCpfFormat = "CPF: " & strCpfFormat
                    End If
                Case Enumeradores.TipoCPFCNPJ.Juridica
                    strCpfFormat = strCpfCnpj.FormatarCNPJ()
                    If blnConcLabel Then
                        strCpfFormat = "CNPJ(MF): " & strCpfFormat
                    End If
                Case Enumeradores.TipoCPFCNPJ.Inscricao
                    If strCpfCnpj.Length <> 12 Then
                        Return strCpfCnpj
                    End If

                    ' "123456789012" gives "12.345.67890/12".
                    strCpfFormat = String.Format("{0}.{1}.{2}/{3}", strCpfCnpj.Substring(0, 2), strCpfCnpj.Substring(2, 3), strCpfCnpj.Substring(5, 5), strCpfCnpj.Substring(10, 2))

                    If blnConcLabel Then
                        strCpfFormat = "CEI: " & strCpfFormat
                    End If
            End Select

            Return strCpfFormat
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dado um CEP, herada todos os Zeros a esquerda.
    ''' </summary>
    ''' <param name="cep">CEP a se se formatar</param>
    ''' <returns>String</returns>
    Public Shared Function FormatarCep(cep As String) As String
        ' Only an 8-character value is masked, so "12345678" gives "12345-678". Other lengths,
        ' already-masked values included, come back unchanged, and Nothing throws at Length.
        If (cep.Length = 8) Then
            Return cep.Substring(0, 5) & "-" & cep.Substring(5, 3)
        Else
            Return cep
        End If
    End Function

    ''' <summary>
    ''' Abre uma planilha e retorna um DataTable
    ''' </summary>
    ''' <param name="worksheet">Planilha a ser lida</param>
    ''' <returns>DataTable</returns>
    Private Shared Function OpenExcelToDataSetPlanilha(ByVal worksheet As ExcelWorksheet, UsarRow1ComoColuna As Boolean, ManterOrdemRows As Boolean, IgnorarLinhaVazia As Boolean, mantemNomeAbaDaPlanilha As Boolean) As DataTable
        Try
            Dim newColumnName As String
            Dim tb As DataTable

            ' Only ASCII letters and digits of the sheet name are kept in the table name.
            If mantemNomeAbaDaPlanilha Then
                tb = New DataTable(metodosgerais.ValidaTextoSomenteLetrasNumeros(worksheet.Name))
            Else
                tb = New DataTable
            End If

            ' A sheet with no cells gives a table with no columns and no rows.
            If worksheet.Dimension Is Nothing Then
                Return tb
            End If

            Dim columnsNames As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
            Dim columnsNamesBase As List(Of String) = New List(Of String)()
            Dim index As Integer = 0
            Dim startingRowNumber As Integer = 1

            If UsarRow1ComoColuna Then
                startingRowNumber = startingRowNumber + 1
            End If

            ' Row 1 sets the column count even when it is not used as a header.
            For Each cell As ExcelRangeBase In worksheet.Cells(1, 1, 1, worksheet.Dimension.End.Column)
                newColumnName = cell.Text.Trim
                ' Numeric headers get a "Col_" prefix, so a header 5 becomes Col_5.
                If IsNumeric(newColumnName) Then newColumnName = "Col_" & newColumnName

                ' handle duplicate headers
                If UsarRow1ComoColuna Then
                    ' A repeated header gets "_" plus the number of earlier columns with that base
                    ' name, so a second "Valor" becomes "Valor_1".
                    Dim count As Integer = columnsNamesBase.Where(Function(x) x.Equals(newColumnName.Split("_"c)(0))).ToList().Count
                    If count > 0 Then newColumnName = newColumnName & "_" & count
                End If

                ' add columns to data table
                If (cell.Start.Column <> index + 1 OrElse Not UsarRow1ComoColuna) Then
                    newColumnName = "Col_" & index
                End If

                ' A name already in use is not added, which leaves a gap in columnsNames; cell
                ' values at that position are then dropped by OpenExcelToDataSetColumns.
                If (Not columnsNames.ContainsValue(newColumnName)) Then
                    columnsNames.Add(index, newColumnName)
                    tb.Columns.Add(columnsNames(index))
                    columnsNamesBase.Add(columnsNames(index))
                End If

                index = index + 1

            Next

            ' Reading in sequence keeps sheet order; the parallel branch adds rows in whatever
            ' order the threads finish.
            If ManterOrdemRows Then
                For row As Integer = startingRowNumber To worksheet.Dimension.End.Row
                    Dim ws As ExcelRangeBase = worksheet.Cells(row, 1, row, worksheet.Dimension.End.Column)
                    If IgnorarLinhaVazia Then
                        ' A row is empty only when every cell's Value is Nothing; a cell holding
                        ' "" counts as filled.
                        If ws.Any(Function(c) c.Value IsNot Nothing) Then
                            OpenExcelToDataSetColumns(ws, columnsNames, tb)
                        End If
                    Else
                        OpenExcelToDataSetColumns(ws, columnsNames, tb)
                    End If
                Next
            Else
                Parallel.For(startingRowNumber, worksheet.Dimension.End.Row + 1, Sub(i) 'de 1 até linha final. Parallel para ganho de perfomance em testes atingiu 40% de redução de tempo.
                                                                                    Dim ws As ExcelRangeBase = worksheet.Cells(i, 1, i, worksheet.Dimension.End.Column)
                                                                                    'Se for informado o ignorarLinhaVazia valida as linhas
                                                                                    If IgnorarLinhaVazia Then
                                                                                        If ws.Any(Function(c) c.Value IsNot Nothing) Then
                                                                                            OpenExcelToDataSetColumns(ws, columnsNames, tb)
                                                                                        End If
                                                                                    Else
                                                                                        OpenExcelToDataSetColumns(ws, columnsNames, tb)
                                                                                    End If
                                                                                End Sub)
            End If

            Return tb

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Abre uma planilha e seta as colunas do datatable
    ''' </summary>
    ''' <param name="row">Linha</param>
    Private Shared Sub OpenExcelToDataSetColumns(ByVal row As ExcelRangeBase, columnsNames As Dictionary(Of Integer, String), ByRef tb As DataTable)
        Dim tr As DataRow = Nothing
        Dim objects As List(Of Object)

        ' NewRow and Rows.Add run under a lock on tb because rows arrive from parallel threads and
        ' DataTable writes are not thread-safe.
        SyncLock tb
            tr = tb.NewRow
            ' For a multi-cell range Value is a two-dimensional array, and flattening it gives the
            ' cells in column order.
            objects = (CType(row.Value, Object(,))).Cast(Of Object)().Select(Function(r) r).ToList()
        End SyncLock

        Parallel.For(0, objects.Count, Sub(i)
                                           Try
                                               ' Cell i goes to the column registered at index i.
                                               ' An empty cell becomes "", and other values are
                                               ' stored as their ToString text in the current
                                               ' culture. A missing index or any other error is
                                               ' swallowed, and that cell stays DBNull.
                                               tr(columnsNames(i)) = If(IsNothing(objects(i)), "", objects(i).ToString)
                                           Catch
                                           End Try
                                       End Sub)

        SyncLock tb
            tb.Rows.Add(tr)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Gera uma planilha modelo com as colunas informadas
    ''' </summary>
    ''' <returns>ResultadoExecucao</returns>
    Public Shared Function GerarModeloExcel(ByVal caminho As String, dados As Dictionary(Of String, String())) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao()
        Dim x As Integer = 1

        Try
            resultadoExecucao.Sucesso = False

            Using package As New ExcelPackage(New FileInfo(caminho))
                Dim ws As ExcelWorksheet = package.Workbook.Worksheets.Add("Planilha1")

                ws.Row(1).Style.Font.Bold = True
                ws.Row(1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ' Each entry is one column: the key is the header, Value(0) the column width and
                ' Value(1) the header cell's comment, so every array needs at least two items. The
                ' "@" text format applies only to the header cells.
                For Each itenDic As KeyValuePair(Of String, String()) In dados
                    ws.Cells(1, x).Value = itenDic.Key
                    ws.Cells(1, x).AddComment(itenDic.Value(1), "UAU")
                    ws.Column(x).Width = CDbl(itenDic.Value(0))
                    ws.Cells(1, x).Style.Numberformat.Format = "@"
                    x += 1
                Next

                package.SaveAs(New FileInfo(caminho))
                resultadoExecucao.Sucesso = True

                Return resultadoExecucao
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Abre uma planilha e retorna um Recordset
    ''' </summary>
    ''' <param name="pathFile">Local onde está o arquivo</param>
    ''' <returns>Recordset</returns>
    Public Shared Function CarregarCsvToRecordSet(ByVal pathFile As String, Optional ByVal idxColVerificarLinhaExiste As Integer = 0) As UAUADODB.Recordset
        Dim retorno As New DataTable()

        Try
            ' The first 10 columns are forced to adVarChar.
            Return ConverterDataTableToRecordset(CarregarCsvToDataTable(pathFile, idxColVerificarLinhaExiste), 10)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Abre um arquivo csv e retorna o conteúdo em um DataTable
    ''' </summary>
    Public Shared Function CarregarCsvToDataTable(ByVal pathFile As String, Optional ByVal idxColVerificarLinhaExiste As Integer = 0) As DataTable
        Dim retorno As New DataTable()
        Try
            ' TextFieldParser handles quoted fields, so a ';' inside quotes stays in the value.
            ' The first record is the header, and every column is String.
            Using Reader As FileIO.TextFieldParser = New FileIO.TextFieldParser(pathFile)
                'Define o tipo da leitura para delimitada por caractere
                Reader.TextFieldType = FileIO.FieldType.Delimited
                'Especifica o delimitador
                Reader.SetDelimiters(";")
                Dim currentRow As String()

                ' add columns to data table
                For Each coluna In Reader.ReadFields()
                    ' For an empty file ReadFields returns Nothing, and this loop then throws.
                    retorno.Columns.Add(coluna.Trim())
                Next

                'Loop através do arquivo onde o Reader.EndOfData alcance o final do arquivo
                While Not Reader.EndOfData
                    'Joga todas as fields para um array de strings chamado "currentRow"
                    currentRow = Reader.ReadFields()

                    ' A row is skipped when its field at idxColVerificarLinhaExiste is blank; a
                    ' negative or out-of-range index never skips a row.
                    If Not LinhaVazia(currentRow, idxColVerificarLinhaExiste) Then
                        Dim tr As DataRow = retorno.NewRow()

                        'Loop através de cada coluna
                        For i As Integer = 0 To currentRow.Length - 1
                            ' A record with more fields than the header throws
                            ' IndexOutOfRangeException; fewer fields leave the remaining columns
                            ' DBNull.
                            tr(i) = currentRow(i).Trim
                        Next

                        retorno.Rows.Add(tr)
                    End If
                End While
            End Using

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Shared Function LinhaVazia(ByVal fields As String(), ByVal idxColVerificarLinhaExiste As Integer) As Boolean
        If idxColVerificarLinhaExiste >= 0 AndAlso idxColVerificarLinhaExiste < fields.Length Then
            Return String.IsNullOrWhiteSpace(fields(idxColVerificarLinhaExiste))
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Returns the description of an Enum value.
    ''' </summary>
    Public Shared Function GetEnumDescription(value As [Enum], Optional concatenarCodigo As Boolean = False) As String
        ' Returns the DescriptionAttribute text, or "" when the member has none. A value that is
        ' not a declared member, such as a flags combination, has no field, so GetField returns
        ' Nothing and this throws.
        Dim attributes As DescriptionAttribute() = TryCast(value.[GetType]().
                                                                     GetField(value.ToString()).
                                                                     GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())
        If Not (attributes Is Nothing) AndAlso attributes.Any() Then
            ' For Integer-based enums GetHashCode equals the numeric value, so the prefixed form
            ' reads like "2 - Descrição".
            Return If(concatenarCodigo,
                    String.Format("{0} - {1}", value.GetHashCode(), attributes.First().Description),
                    attributes.First().Description)
        End If

        Return String.Empty
    End Function

    Public Shared Function CreateTable(tableName As String, table As DataTable) As String
        Dim sqlsc As String = "CREATE TABLE " & tableName & "("
        Dim valorcoluna As Integer = 0
        Dim listacoluna As List(Of Integer)
        Dim j As Integer = 0

        Try
            For i As Integer = 0 To table.Columns.Count - 1
                j = i
                valorcoluna = 0

                ' Width for text columns is the longest ToString length in the data, at least 1,
                ' unless MaxLength is set. A longest value "ABCDE" gives varchar(5), and an empty
                ' table gives varchar(1).
                listacoluna = (From dr In table.AsEnumerable() Select dr.ItemArray(j).ToString.Length).ToList()

                If listacoluna.Count <> 0 Then valorcoluna = listacoluna.Max()
                If valorcoluna = 0 Then valorcoluna = 1

                ' Column names are bracketed; tableName is used as given.
                sqlsc = sqlsc & vbLf & " [" & table.Columns(j).ColumnName & "] "

                Select Case table.Columns(j).DataType.ToString()

                    Case "System.Int32"
                        sqlsc = sqlsc + " int "

                    Case "System.Int64"
                        sqlsc = sqlsc + " bigint "

                    Case "System.Int16"
                        sqlsc = sqlsc + " smallint"

                    Case "System.Byte"
                        sqlsc = sqlsc + " tinyint"

                    Case "System.Decimal"
                        ' SQL Server reads a bare decimal as decimal(18,0), so that column keeps
                        ' no fractional digits.
                        sqlsc = sqlsc + " decimal "

                    Case "System.Double"
                        sqlsc = sqlsc + " numeric(18, 6) "

                    Case "System.DateTime"
                        sqlsc = sqlsc + " datetime "

                    ' Boolean, Guid and other types not listed become varchar sized by their text
                    ' length.
                    Case Else
                        sqlsc = sqlsc + String.Format(" varchar({0}) ", If(table.Columns(j).MaxLength = -1, valorcoluna, table.Columns(j).MaxLength.ToString()))
                End Select

                If table.Columns(j).AutoIncrement Then

                    sqlsc = sqlsc + " IDENTITY(" & table.Columns(j).AutoIncrementSeed.ToString() &
                            "," & table.Columns(j).AutoIncrementStep.ToString() & ") "
                End If

                If Not table.Columns(j).AllowDBNull Then
                    sqlsc = sqlsc + " NOT NULL "
                End If

                sqlsc = sqlsc + ","
            Next
            ' Drops the comma after the last column.
            Return sqlsc.Substring(0, sqlsc.Length - 1) & vbLf & ")"
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function FormatarCampoValor(dblValorCampo As Double, Optional blnFormatStandard As Boolean = False, Optional intCasasDecimais As Integer = 2, Optional blnAceitaNegativo As Boolean = False) As String

        Try

            dblValorCampo = ArredN(dblValorCampo, intCasasDecimais)

            If Not blnAceitaNegativo Then
                ' Negatives become 0 unless blnAceitaNegativo is set.
                dblValorCampo = IIf(dblValorCampo < 0, 0, dblValorCampo)
            End If

            If blnFormatStandard Then
                ' "Standard" always shows two decimals and the culture's grouping, whatever
                ' intCasasDecimais is: 1234.5 gives "1.234,50" in pt-BR.
                Return Format(dblValorCampo, "Standard")
            Else
                ' Otherwise the Double becomes text in the current culture without grouping, such
                ' as "1234,5".
                Return dblValorCampo
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Shared Function ValidandoSeMesAnoMaiorQueAtual(dtDataVal As Date) As Boolean

        Try
            ' Compares the first days of the months, so only a later month or year returns True;
            ' any day of the current month gives False.
            Return RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dtDataVal) > RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, Now)

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Verifica o status da internet Os
    ''' </summary>
    Public Shared Function VerificaConexaoInternet() As Boolean
        Dim WReq As WebRequest = WebRequest.Create(New Uri("http://www.google.com.br"))

        Try
            ' Any failure, including a timeout (100 seconds by default for WebRequest), returns
            ' False.
            WReq.GetResponse().Close()
            WReq = Nothing
            Return True
        Catch ex As Exception
            WReq = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Verifica o status da internet Os
    ''' </summary>
    Public Shared Function VerificaConexaoInternetSite(site As String) As Boolean
        ' New Uri runs before the Try, so a malformed or relative site throws UriFormatException
        ' instead of returning False.
        Dim WReq As WebRequest = WebRequest.Create(New Uri(site))

        Try
            WReq.GetResponse().Close()
            WReq = Nothing
            Return True
        Catch ex As Exception
            WReq = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Acrescenta as aspas simples em volta de um campo. Caso seja vazio bota NULL
    ''' </summary>
    ''' <param name="varCampo">Campo para adicionar</param>
    ''' <returns>String</returns>
    Public Shared Function ASPAS(ByVal varCampo As String) As String
        Try
            ' Blank input, or "NULL" in any case, gives the unquoted SQL NULL. Any other value is
            ' wrapped as given, surrounding spaces included.
            If Trim(varCampo) = "" OrElse UCase(Trim(varCampo)) = "NULL" Then
                Return "NULL"
            Else
                Return "'" & varCampo & "'"
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Separar um lista em lotes menores que nao excedam o tamanho especificado.
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="lista">Lista de ID`s ou objetos para serem quebrados em lotes</param>
    ''' <param name="tamanhoLote"> Tamanho do lote</param>
    ''' <remarks>Util para grande lista evitar o erro [Cannot create a message that has a body with unknown length.]</remarks>
    Public Shared Function SplitList(Of T)(lista As List(Of T), tamanhoLote As Integer) As List(Of List(Of T))
        Dim lotes As New List(Of List(Of T))()

        ' Batches keep list order, and only the last can be shorter: 2500 items in batches of 1000
        ' give 1000, 1000 and 500. tamanhoLote must be positive, since a step of 0 never advances
        ' the loop. An empty list gives no batches.
        For i As Integer = 0 To lista.Count - 1 Step tamanhoLote
            lotes.Add(lista.GetRange(i, Math.Min(tamanhoLote, lista.Count - i)))
        Next

        Return lotes
    End Function

    ''' <summary>
    ''' Tries EPPlus first, with row 1 as header. If that throws or finds no sheet, and Excel is
    ''' installed, it tries the OLE DB reader by sheet name, then the Excel utility reader. It
    ''' returns Nothing when EPPlus throws and Excel is not installed; any exception in the
    ''' fallbacks ends as an empty DataSet.
    ''' </summary>
    Public Shared Function OpenExcelAllToDataTable(caminho As String, Optional nomePlanilha As String = "", Optional indexPlan As Integer = -1) As DataSet

        Dim ds As DataSet = Nothing

        Try

            Dim util As New Utilitarios.Excel.ArquivoExcel

            Try
                ds = OpenExcelToDataSet(caminho, True, True, indexPlan)

            Catch ex As Exception

                If util.VerificarSeExcelEstahInstalado() = True Then
                    If nomePlanilha.Trim <> "" Then
                        Try
                            ds = ConvertExcelToDataTable(caminho, nomePlanilha)
                        Catch exPlan As Exception
                            ds = New DataSet
                            ds.Tables.Add(util.LerArquivoExcel(caminho, indexPlan))
                        End Try
                    Else
                        ds = New DataSet
                        ds.Tables.Add(util.LerArquivoExcel(caminho, indexPlan))
                    End If
                End If

            End Try


            If util.VerificarSeExcelEstahInstalado() = True AndAlso ds.Tables.Count = 0 Then
                If nomePlanilha.Trim <> "" Then
                    Try
                        ds = ConvertExcelToDataTable(caminho, nomePlanilha)
                    Catch exPlan As Exception                        
                        ds = New DataSet
                        ds.Tables.Add(util.LerArquivoExcel(caminho, indexPlan))
                        ' The fallback table takes the requested sheet name.
                        ds.Tables(0).TableName = nomePlanilha
                    End Try
                Else
                    ds = New DataSet
                    ds.Tables.Add(util.LerArquivoExcel(caminho, indexPlan))
                End If
            End If

            Return ds

        Catch ex As Exception
            Return New DataSet
        End Try

    End Function

    Public Shared Function ValidaDescricao(ByVal strDescr As String) As String
        Try
            strDescr = Replace(strDescr, "'", "`", 1, -1, CompareMethod.Binary)
            strDescr = Replace(strDescr, """", "`", 1, -1, CompareMethod.Binary)

            'Esta validação verifica o pipe (tem que estar antes da varredura dos outros caracteres)
            strDescr = Replace(strDescr, "|", " ", 1, -1, CompareMethod.Binary)

            strDescr = Replace(strDescr, Chr(144), " ", 1, -1, CompareMethod.Binary)

            Return strDescr
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function BuildInsertCommands(dataTable As DataTable, tableName As String) As List(Of String)
        Dim sqlCommands As New List(Of String)()
        Dim insertCmds As New StringBuilder()
        Dim totalRows As Integer
        Dim numOfCmds As Integer
        ' SQL Server accepts at most 1000 rows in one INSERT ... VALUES list, so rows are split
        ' into commands of that size.
        Dim batchSize As Integer = 1000

        insertCmds.Append(String.Format("INSERT INTO [{0}] (", tableName))

        ' Gerar colunas com o nome da tabela convertida
        For Each column As DataColumn In dataTable.Columns
            insertCmds.Append(String.Format("[{0}], ", column.ColumnName))
        Next
        ' Drops the ", " after the last column name. The same trim is applied later after each
        ' row's last value and after the last row.
        insertCmds.Length -= 2
        insertCmds.Append(") VALUES ")


        totalRows = dataTable.Rows.Count
        ' "/" is floating-point division here, so 2500 rows give Ceiling(2.5) = 3 commands. Zero
        ' rows give an empty list.
        numOfCmds = Math.Ceiling(totalRows / batchSize)

        For batchIndex As Integer = 0 To numOfCmds - 1
            Dim batchCmds As New StringBuilder(insertCmds.ToString())
            Dim startRow As Integer = batchIndex * batchSize
            Dim endRow As Integer = Math.Min(startRow + batchSize - 1, totalRows - 1)

            For rowIndex As Integer = startRow To endRow
                Dim row As DataRow = dataTable.Rows(rowIndex)
                batchCmds.AppendLine("(")
                For Each column As DataColumn In dataTable.Columns
                    Dim value As Object = row(column.ColumnName)

                    If value Is DBNull.Value Then
                        batchCmds.Append("NULL, ")
                    ElseIf TypeOf value Is Boolean Then
                        If Not CBool(value) Then
                            batchCmds.Append("0, ")
                        Else
                            batchCmds.Append("1, ")
                        End If
                    ElseIf TypeOf value Is DateTime Then
                        ' Dates are written month-first to match SET DATEFORMAT mdy. The date-only
                        ' form is chosen when ToShortTimeString gives "12:00", and that text
                        ' depends on the current culture's time pattern.
                        If CDate(value).ToShortTimeString = "12:00" Then
                            batchCmds.Append(String.Format("'{0}', ", CDate(value).ToString("MM/dd/yyyy")))
                        Else
                            batchCmds.Append(String.Format("'{0}', ", CDate(value).ToString("MM/dd/yyyy HH:mm:ss")))
                        End If

                    ElseIf TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single Then
                        ' Str writes a period as decimal separator in any culture, with a leading
                        ' space before non-negatives.
                        batchCmds.Append(String.Format("{0}, ", Str(value)))
                    ElseIf TypeOf value Is String Then
                        batchCmds.Append(String.Format("'{0}', ", CStr(value).Replace("'", "''")))
                    Else
                        ' Other types, integers included, use their ToString text unquoted.
                        batchCmds.Append(String.Format("{0}, ", value))
                    End If
                Next
                batchCmds.Length -= 2
                batchCmds.Append("), ")
            Next

            batchCmds.Length -= 2
            batchCmds.Append(";")
            sqlCommands.Add(batchCmds.ToString())
        Next

        Return sqlCommands
    End Function

    Public Shared Function BuscarChaveArquivoXML(arquivoXML As String, TagInicio As String, TagFinal As String) As String
        Try
            If String.IsNullOrEmpty(TagInicio) OrElse String.IsNullOrEmpty(TagFinal) Then
                Return String.Empty
            End If
            ' The tags are regex patterns matched case-insensitively. The first shortest match is
            ' returned lower-cased with the tags removed, so "<Chave>AbC1</Chave>" gives "abc1".
            ' "." does not cross line breaks, so content split over lines, or no match at all,
            ' gives "".
            Return Regex.Match(arquivoXML, TagInicio & "(.*?)" & TagFinal, RegexOptions.IgnoreCase).ToString.ToLower.Replace(TagInicio.ToLower, "").Replace(TagFinal.ToLower, "")
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function VerificarCaracteresEspeciais(texto As String) As Boolean
        ' The class lists only upper-case accented letters, so lower-case accents never match.
        ' Comma, slash, hyphen, parentheses, quotes, brackets, braces and ';' also count.
        Dim sr As New Regex("[ÀÈÌÒÙÝÄËÏÖÜŸÑÎÛÇ,/\-()&ªº°'`\[\]{};]")
        If sr.IsMatch(texto) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Remove os caracteres invalidos em textos com acento
    ''' </summary>
    ''' <param name="strPalavra">Palavra a ser corrigida</param>
    Public Shared Function TextoValido(strPalavra As String, Optional ByRef textoCorrigido As String = "") As Boolean
        ' acentuados and sem_acento are read by position and must stay the same length. Letters
        ' map to their plain form, and each punctuation mark after Ç maps to a space. "Ação-1"
        ' gives textoCorrigido "ACAO 1" and True.
        Dim validos As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ 0123456789.:"
        Dim acentuados As String = "ÁÉÍÓÚÀÈÌÒÙÝÄËÏÖÜŸÃÕÑÂÊÎÔÛÇ,/\-()&ªº°'`[]{};"
        Dim sem_acento As String = "AEIOUAEIOUYAEIOUYAONAEIOUC                 "
        Dim valido As Boolean
        valido = True

        textoCorrigido = ""

        ' Convertendo para maiuscula, caso contrário aceitará apenas
        ' palavras com maiúsculas e sem acento
        If (strPalavra Is Nothing) Then
            ' Nothing counts as valid, with an empty textoCorrigido.
            Return True
        End If

        strPalavra = strPalavra.ToUpper()

        For c = 0 To strPalavra.Length - 1
            Dim l = strPalavra(c)

            If validos.Contains(l) Then
                textoCorrigido += l
            Else

                Dim index = acentuados.IndexOf(l)
                If index >= 0 Then
                    textoCorrigido += sem_acento(index)
                Else
                    ' Stops at the first character found in neither list; textoCorrigido then ends
                    ' with that character and holds nothing after it.
                    valido = False
                    textoCorrigido += l
                    Exit For
                End If

            End If

        Next

        Return valido
    End Function

    Public Shared Function RemoveCRLF(ByVal strTexto As String, Optional ByVal blnRemoveTab As Boolean = False, Optional ByVal blnTRIM As Boolean = True, Optional ByVal blnRemoverTodoLF As Boolean = False) As String
        Dim lngPos As Integer

        ' Each CR is removed and a space is added at the end of the text, and also at the start
        ' when the text has no LF. LFs then become spaces, or are removed with blnRemoverTodoLF.
        ' "A" & vbCrLf & "B" gives "A B" after the final Trim.
        If InStr(strTexto, vbLf) > 0 Then
            lngPos = 0
            Do
                lngPos = InStr(lngPos + 1, strTexto, vbCr)
                If lngPos > 0 Then
                    strTexto = Mid(strTexto, 1, lngPos - 1) & Mid(strTexto, lngPos + 1) & " "
                End If
            Loop While lngPos > 0
        Else
            lngPos = 0
            Do
                lngPos = InStr(lngPos + 1, strTexto, vbCr)
                If lngPos > 0 Then
                    strTexto = " " & Mid(strTexto, 1, lngPos - 1) & Mid(strTexto, lngPos + 1) & " "
                End If
            Loop While lngPos > 0
        End If

        If blnRemoverTodoLF Then
            strTexto = Replace(strTexto, vbLf, "")
        Else
            lngPos = 0
            Do
                lngPos = InStr(lngPos + 1, strTexto, vbLf)
                If lngPos > 0 Then
                    strTexto = Mid(strTexto, 1, lngPos - 1) & " " & Mid(strTexto, lngPos + 1)
                End If
            Loop While lngPos > 0
        End If

        If blnRemoveTab Then
            strTexto = Replace(strTexto, vbTab, " ")
        End If

        If blnTRIM Then
            RemoveCRLF = Trim(strTexto)
        Else
            RemoveCRLF = strTexto
        End If
    End Function

    Public Shared Function RetornaApenasNumeros(entrada As String) As String
        ' Char.IsDigit accepts every Unicode decimal digit, not only 0–9. Nothing throws
        ' ArgumentNullException.
        Dim result As String = New String(entrada.Where(Function(c) Char.IsDigit(c)).ToArray())

        If String.IsNullOrEmpty(result) Then
            Return String.Empty
        End If

        Return result
    End Function

    ''' <summary>
    ''' Codes are trimmed, blanks dropped and duplicates removed, and then all are sent in one
    ''' query. consultaBatch receives them joined as A','B','C, each with its quotes doubled, and
    ''' supplies the outer quotes, as in IN ('{0}'). The returned set matches case-insensitively,
    ''' and no query runs for an empty list.
    ''' </summary>
    Public Shared Function PreCarregarCodigos(codigos As IEnumerable(Of String), consultaBatch As Func(Of String, DataTable), campoCodigo As String) As HashSet(Of String)
        Dim retorno As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Dim listaCodigos = codigos _
                       .Where(Function(c) Not String.IsNullOrWhiteSpace(c)) _
                       .Select(Function(c) c.Trim()) _
                       .Distinct() _
                       .ToList()

        If listaCodigos.Count = 0 Then Return retorno

        Dim joined = String.Join("','", listaCodigos.Select(Function(c) c.Replace("'", "''")).ToArray())
        Dim entidades = consultaBatch(joined)

        For Each row As DataRow In entidades.Rows
            ' DBNull's ToString is "", so rows with a null code are skipped.
            Dim codigo = row(campoCodigo)?.ToString()?.Trim()
            If Not String.IsNullOrEmpty(codigo) Then
                retorno.Add(codigo)
            End If
        Next

        Return retorno
    End Function

    ''' <summary>
    ''' Same batching as PreCarregarCodigos; when several rows share a code, ignoring case, the last
    ''' one wins.
    ''' </summary>
    Public Shared Function PreCarregarEntidades(Of T)(codigos As IEnumerable(Of String), consultaBatch As Func(Of String, DataTable), campoCodigo As String, conversor As Func(Of DataRow, T)) As Dictionary(Of String, T)
        Dim retorno As New Dictionary(Of String, T)(StringComparer.OrdinalIgnoreCase)

        Dim listaCodigos = codigos.
            Where(Function(c) Not String.IsNullOrWhiteSpace(c)).
            Select(Function(c) c.Trim()).
            Distinct().
            ToList()

        If listaCodigos.Count = 0 Then Return retorno

        Dim joined = String.Join("','", listaCodigos.Select(Function(c) c.Replace("'", "''")).ToArray())
        Dim entidades = consultaBatch(joined)

        For Each row As DataRow In entidades.Rows
            Dim codigo = row(campoCodigo)?.ToString()?.Trim()
            If Not String.IsNullOrEmpty(codigo) Then
                retorno(codigo) = conversor(row)
            End If
        Next

        Return retorno
    End Function

    Public Shared Function RemoverAcentos(texto As String) As String
        ' FormD separates letters from their accent marks, the marks are dropped, and FormC
        ' recomposes the rest: "Ação" gives "Acao". Letters with no decomposition, such as "ø",
        ' stay as they are.
        Dim textoNormalizado = texto.Normalize(NormalizationForm.FormD)
        Dim sb As New Text.StringBuilder()

        For Each c In textoNormalizado
            If Char.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark Then
                sb.Append(c)
            End If
        Next

        Return sb.ToString().Normalize(NormalizationForm.FormC)
    End Function

#Region "Property Copier por TParent TChild"

    ''' <summary>
    ''' Copy Propertys Values from Parent to Child. Use Case: Entity -> ViewModel or Entity -> Entity
    ''' </summary>
    ''' <typeparam name="TParent">Setting native nullables Properties on Child restricted to Parent Values.</typeparam>
    ''' <typeparam name="TChild">Value to CopyTo Properties with the same name and type.</typeparam>
    Public Class PropertyCopier(Of TParent As Class, TChild As Class)
        ''' <summary>
        ''' Copies public instance properties whose names match; types are not compared. Any failing
        ''' SetValue (type mismatch, read-only or indexed property) is skipped silently. A Nothing
        ''' child is first created through its parameterless constructor.
        ''' </summary>
        Public Shared Sub Copy(parent As TParent, ByRef child As TChild)
            If child Is Nothing Then child = Activator.CreateInstance(GetType(TChild))

            Dim parentProperties = parent.GetType().GetProperties(BindingFlags.Instance Or BindingFlags.Public)
            Dim childProperties = child.GetType().GetProperties(BindingFlags.Instance Or BindingFlags.Public)

            Try
                For Each pParent In parentProperties
                    For Each pChild In childProperties
                        Try
                            If pParent.Name = pChild.Name Then
                                pChild.SetValue(child, pParent.GetValue(parent))
                                ' Stops at the first name match; names are compared
                                ' case-sensitively.
                                Exit For
                            End If
                        Catch ex As Exception
                            'Do nothing
                        End Try
                    Next
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub
    End Class

#End Region

#Region " Valores de linhas (Info) "

    ''' <summary>
    ''' The user the system's own work is recorded under (as the callers of GerarSILista("ROOT", …)).
    ''' </summary>
    Public Const KeySistema As String = "ROOT"

    ''' <summary>
    ''' The kinds of payment process a consultation covers: the normal ones, the ones of measurement
    ''' bulletins, or both.
    ''' </summary>
    Public Enum TipoConsultaProcesso
        Ambos = 0
        Normal = 1
        Medicao = 2
    End Enum

    ''' <summary>
    ''' The text of a column's value; "" for Nothing or DBNull.
    ''' </summary>
    Public Shared Function RInfoStr(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return valor.ToString()
    End Function

    ''' <summary>
    ''' The date of a column's value; an empty date (Nothing) for Nothing, DBNull or a value that is no date.
    ''' </summary>
    Public Shared Function RInfoData(ByVal valor As Object) As Date
        If valor Is Nothing OrElse IsDBNull(valor) OrElse Not IsDate(valor) Then Return Nothing
        Return CDate(valor)
    End Function

    ''' <summary>
    ''' The Boolean of a column's value (a bit, a number or "True"/"False"); False for Nothing or DBNull.
    ''' </summary>
    Public Shared Function RInfoBoo(ByVal valor As Object) As Boolean
        If valor Is Nothing OrElse IsDBNull(valor) OrElse valor.ToString() = "" Then Return False
        Return CBool(valor)
    End Function

    ''' <summary>
    ''' Adds one parameter of the type per distinct value to parametros and returns
    ''' "coluna IN (@prefixo0, @prefixo1, ...)", or "1 = 0" when there is no value.
    ''' </summary>
    Public Shared Function CondicaoEmLista(ByVal coluna As String, ByVal prefixo As String, ByVal valores As IEnumerable, ByVal tipo As SqlDbType,
                                           ByVal tamanho As Integer, ByVal parametros As System.Collections.Specialized.ListDictionary) As String
        Dim nomes As New List(Of String)
        For Each valor As Object In valores.Cast(Of Object)().Distinct()
            Dim prm As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@" & prefixo & nomes.Count, tipo, tamanho)
            parametros.Add(prm, valor)
            nomes.Add(prm.Name)
        Next
        If nomes.Count = 0 Then Return "1 = 0"
        Return coluna & " IN (" & String.Join(", ", nomes) & ")"
    End Function

    ''' <summary>
    ''' Closes the recordset when there is one and it is not closed yet.
    ''' </summary>
    Friend Shared Sub FecharRecordset(ByVal rs As UAUADODB.Recordset)
        If rs IsNot Nothing AndAlso rs.State <> UAUADODB.ObjectStateEnum.adStateClosed Then
            rs.Close()
        End If
    End Sub

#End Region

End Class
