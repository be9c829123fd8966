' Shared helpers for building MDF-e data: turning state, model, toll-voucher and vehicle-category
' text into the generated enums, normalising numbers, dates and CNPJ strings, and copying values
' onto objects by property name. One Evento catalogue and one MDFeNotificacao instance are cached
' in shared fields and created on first read. The enum converters follow one rule: parse by member
' name or number, and return 0 on any parse failure instead of throwing.
Imports System.Text
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes
Imports Talledex.UAU.Fiscal.MDFe.Enumeradores
Imports System.Reflection
Imports Talledex.UAU.Fiscal.MDFe.Eventos.Base
Imports Talledex.UAU.Fiscal.MDFe.Notificacao

Namespace MDFe.Utils
    Public NotInheritable Class MDFeUtil

        ''' <summary>
        ''' Filled lazily by the Eventos and NotificacaoMDFe properties, then shared by all callers.
        ''' </summary>
        Private Shared _Eventos As Eventos.Base.Evento
        Private Shared _NotificacaoMDFe As MDFeNotificacao


        Private Sub New()

        End Sub

        ''' <summary>
        ''' An input of 1 maps to 1; every other value, including 0, maps to 2.
        ''' </summary>
        Public Shared Function DeParaTipoEmpresa(tipoEmpresaUAU As Integer) As Integer

            Return IIf(tipoEmpresaUAU = 1, 1, 2) ''no UAU 1 = filial(base) 2 = matriz

        End Function

        ''' <summary>
        ''' A 14-character input such as "12345678000190" gives "12345678". Any other length, such
        ''' as a punctuated "12.345.678/0001-90", comes back unchanged. Nothing throws on Length.
        ''' </summary>
        Public Shared Function RetornaRaizBaseCnpjOitoPosicoes(nrInsc As String) As String

            If nrInsc.Length = 14 Then
                Return nrInsc.Substring(0, 8)
            End If
            Return nrInsc

        End Function

        Public Shared Function ConverteUF(ByVal SiglaEstado As String) As Comunicacao.Classes.v3_0_0.Enumeradores.TUf

            Dim ConvertUF As Comunicacao.Classes.v3_0_0.Enumeradores.TUf

            Try
                ' Enum.Parse accepts a member name or a numeric string, and a number with no
                ' defined member still parses. A bad name, empty text or Nothing reaches the Catch
                ' and yields 0.
                ConvertUF = CInt([Enum].Parse(GetType(Comunicacao.Classes.v3_0_0.Enumeradores.TUf), SiglaEstado))
            Catch ex As Exception
                ConvertUF = 0
            End Try

            Return ConvertUF

        End Function

        Public Shared Function ConverteUFIBGE(ByVal SiglaEstado As String) As Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE

            Dim ConvertUFIBGE As Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE

            Try
                ConvertUFIBGE = CInt([Enum].Parse(GetType(Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE), SiglaEstado))
            Catch ex As Exception
                ConvertUFIBGE = 0
            End Try

            Return ConvertUFIBGE

        End Function

        Public Shared Function ConverteUFIBGEEX(ByVal SiglaEstado As String) As Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE_EX

            Dim ConvertUFIBGE As Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE_EX

            Try
                ConvertUFIBGE = CInt([Enum].Parse(GetType(Comunicacao.Classes.v3_0_0.Enumeradores.TCodUfIBGE_EX), SiglaEstado))
            Catch ex As Exception
                ConvertUFIBGE = 0
            End Try

            Return ConvertUFIBGE

        End Function

        Public Shared Function RetornaModelo(ByVal modelo As String) As Comunicacao.Classes.v3_0_0.Enumeradores.TModMD

            Dim Modelos As Comunicacao.Classes.v3_0_0.Enumeradores.TModMD

            Try

                ' The string is compared as a number, so any value other than 58 is replaced by
                ' "58", and the result is the value parsed from "58" either way. Only text that
                ' cannot be converted, such as "abc", reaches the Catch and returns 0.
                If modelo <> 58 Then
                    Modelos = CInt([Enum].Parse(GetType(Comunicacao.Classes.v3_0_0.Enumeradores.TModMD), "58"))
                    Exit Try
                End If

                Modelos = CInt([Enum].Parse(GetType(Comunicacao.Classes.v3_0_0.Enumeradores.TModMD), modelo))

            Catch ex As Exception
                Modelos = 0
            End Try

            Return Modelos

        End Function

        Friend Shared Function FormatarNumeroPadrao(valor As Object, Optional valorPadrao As String = "0.0") As String

            If IsNothing(valor) OrElse TypeOf valor Is DBNull OrElse String.IsNullOrEmpty(valor) Then
                Return valorPadrao
            ElseIf TypeOf valor Is Double OrElse TypeOf valor Is Integer Then
                ' Double and Integer are written with two decimals and a dot, so 3.5 gives "3.50".
                ' Other numeric types, such as Decimal, fall through to the string branch.
                Return (CDbl(valor).ToString("F2", System.Globalization.CultureInfo.InvariantCulture))
            Else

                valor = CStr(valor)

                ' When both separators appear, the dot is read as a thousands mark, so "1.234,56"
                ' becomes "1234.56". A lone comma becomes a dot, so "12,5" gives "12.5". Text with
                ' only dots is returned as is, without two-decimal rounding.
                If valor.indexOf(",") > -1 And valor.indexOf(".") > -1 Then
                    valor = valor.Replace(".", "").Replace(",", ".")
                ElseIf valor.indexOf(",") > -1 Then
                    valor = valor.Replace(",", ".")
                End If

                Return valor
            End If

        End Function

        Public Shared Function FormatarData(data As DateTime)
            Return data.ToString("yyyy-MM-dd")
        End Function

        Public Shared Function FormatarDataHora(data As DateTime)
            ' The T is literal text, and the z specifiers append the UTC offset.
            Return data.ToString("yyyy-MM-ddTHH:mm:sszzzz")
        End Function

        ''' <summary>
        ''' Passar o valor do layout do ANTT
        ''' Exemplo: 12 = ADIANTAMENTO
        ''' </summary>
        Public Shared Function ConverteTipoValePed(ByVal tpValePed As String) As Comunicacao.Classes.v3_0_0.Enumeradores.rodoInfANTTValePedDispTpValePed

            Dim valePed As Comunicacao.Classes.v3_0_0.Enumeradores.rodoInfANTTValePedDispTpValePed

            Try
                ' Follows the same parse-or-0 rule as ConverteUF, so the text must be a member
                ' name or a numeric value of the enum.
                valePed = CInt([Enum].Parse(GetType(Comunicacao.Classes.v3_0_0.Enumeradores.rodoInfANTTValePedDispTpValePed), tpValePed))
            Catch ex As Exception
                valePed = 0
            End Try

            Return valePed

        End Function
        ''' <summary>
        ''' Passar o valor do layout do ANTT
        ''' Exemplo: Diesel = 04
        ''' </summary>
        Public Shared Function ConverteTipoCategoriaCombVeicular(ByVal CategoriaCombVeicular As String) As Comunicacao.Classes.v3_0_0.Enumeradores.rodoInfANTTValePedCategCombVeic

            Dim Categ As Comunicacao.Classes.v3_0_0.Enumeradores.rodoInfANTTValePedCategCombVeic

            Try
                Categ = CInt([Enum].Parse(GetType(Comunicacao.Classes.v3_0_0.Enumeradores.rodoInfANTTValePedCategCombVeic), CategoriaCombVeicular))
            Catch ex As Exception
                Categ = 0
            End Try

            Return Categ

        End Function

        Public Shared Function FormatarCNPJPadrao(CNPJ As String) As String
            ' Only dots and slashes are removed and the hyphen stays, so "12.345.678/0001-90"
            ' becomes "123456780001-90".
            Return CNPJ.Replace(".", "").Replace("/", "").Trim()
        End Function

        Public Shared Function SomenteNumeros(texto As String) As String
            Dim retorno As New StringBuilder
            For Each item In texto
                ' Char.IsDigit accepts any Unicode decimal digit, not only 0 to 9.
                If System.Char.IsDigit(item) Then
                    retorno.Append(item)
                End If
            Next
            Return retorno.ToString
        End Function

        ''' <summary>
        ''' Retornaa base do Cnpj sem a filial caso venha com ela, 
        ''' caso não venha com ele, apenas retorna o Cnpj enviado sem devidas formatações
        ''' </summary>
        ''' <param name="CNPJ"></param>
        ''' <returns></returns>
        Public Shared Function RetornarBaseCNPJ(CNPJ As String) As String
            ' For example, "12.345.678/0001-90" normalises to "123456780001-90". That is 14
            ' characters without the hyphen, so "12345678" is returned.
            Dim _CNPJ As String = FormatarCNPJPadrao(CNPJ)
            ' Only a result of exactly 14 characters, not counting the hyphen, is cut to its first 8.
            If _CNPJ.Replace("-", "").Length = 14 Then Return _CNPJ.Substring(0, 8)
            Return _CNPJ
        End Function

        Public Shared Function FormatarRemovendoCRLFREINF(mensagem As String) As String
            ' Creates a new GerBoleto for each call and passes False as the second argument.
            Return New Comp.Boletos.GerBoleto().RemoverCRLFMensagem(mensagem, False)
        End Function


        Public Shared ReadOnly Property Eventos As Eventos.Base.Evento
            Get
                ' The first read creates the catalogue and later reads return the same instance;
                ' there is no locking around this check.
                If IsNothing(_Eventos) Then
                    _Eventos = New Eventos.Base.Evento
                End If
                Return _Eventos
            End Get
        End Property
        Public Shared ReadOnly Property NotificacaoMDFe(Optional Inicializar As Boolean = False) As MDFeNotificacao
            Get
                ' Passing Inicializar = True discards the cached instance and returns a fresh one,
                ' which then becomes the cached value.
                If IsNothing(_NotificacaoMDFe) Or Inicializar Then _NotificacaoMDFe = New MDFeNotificacao
                Return _NotificacaoMDFe
            End Get
        End Property

        ''' <summary>
        ''' Sets a named property by reflection, converting Valor to the property's type with
        ''' Convert.ChangeType, so "10" written to an Integer property stores 10. It returns False
        ''' when the property is not found, and also False when Valor is Nothing or DBNull, since
        ''' nothing is written. It returns True after a write, and conversion or setter errors
        ''' propagate.
        ''' </summary>
        Public Shared Function PreencherValor(ByRef ACarregar As Object, propriedadeName As String, Valor As Object) As Boolean

            Try

                Dim prop As PropertyInfo = Nothing
                Try
                    prop = ACarregar.GetType().GetProperty(propriedadeName)
                Catch ex As Exception
                    prop = Nothing
                End Try

                If prop Is Nothing Then
                    Return False
                End If

                Dim atribuida As Boolean = False

                Try
                    If Valor IsNot Nothing AndAlso Not IsDBNull(Valor) Then
                        prop.SetValue(ACarregar, Convert.ChangeType(Valor, prop.PropertyType))
                        atribuida = True
                    End If
                Catch ex As Exception
                    Throw
                End Try

                Dim propSpecified As PropertyInfo = Nothing

                Try
                    ' A companion property named after the target plus "Specified" is set to match
                    ' whether a value was written. A skipped value therefore also clears a flag
                    ' that was set earlier.
                    propSpecified = ACarregar.GetType().GetProperty(prop.Name & "Specified")
                Catch ex As Exception
                    propSpecified = Nothing
                End Try

                If propSpecified IsNot Nothing Then
                    propSpecified.SetValue(ACarregar, atribuida)
                End If

                Return atribuida

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class
End Namespace
