Imports System.Reflection
Imports System.Globalization
Imports System.Linq
''' <summary>
''' Builds one fixed-width line per record, with no delimiter, from every property of type
''' LayoutRegistro found by reflection.
''' </summary>
Public MustInherit Class EstruturaBase
    Implements IEstruturaArquivo

#Region "Métodos Obrigatórios"

    Public MustOverride ReadOnly Property getNomeArquivo() As String Implements IEstruturaArquivo.getNomeArquivo

#End Region

#Region "Métodos Sobrescritos"

    ''' <summary>
    ''' Retorna uma linha no formato de acordo com o layout especificado
    ''' </summary>
    ''' <returns>Linha do arquivo</returns>
    Public Function getLinha(ByRef registros As IRegistroBase) As String Implements IEstruturaArquivo.getLinha

        Try
            Dim layoutReg As New LayoutRegistro(1, "modelo", "", True, 0, 0, 0, 0, LayoutRegistro.TipoCampo.Alfanumerico)

            Dim arrayLayoutReg As List(Of PropertyInfo) = New List(Of PropertyInfo)

            ' GetProperties does not promise declaration order, so the fields are sorted by
            ' Sequencia before they are joined.
            Dim arrayListLayoutReg As PropertyInfo() = registros.GetType().GetProperties()
            Dim linhaArquivo As String = ""
            For Each itemPropInfo As PropertyInfo In arrayListLayoutReg
                Try
                    ' Compares the declared type name without case or namespace, so a property
                    ' typed as a subclass is not picked up.
                    If itemPropInfo.PropertyType.Name.ToUpper() = "LayoutRegistro".ToUpper() Then
                        arrayLayoutReg.Add(itemPropInfo)
                    End If
                Catch ex As Exception
                End Try
            Next

            ' A LayoutRegistro property left Nothing is no field of the line and is skipped.
            Dim registro As IRegistroBase = registros
            Dim campos As List(Of LayoutRegistro) = arrayLayoutReg.Select(Function(p) CType(p.GetValue(registro, Nothing), LayoutRegistro)).Where(Function(c) c IsNot Nothing).OrderBy(Function(c) c.Sequencia).ToList()

            ' Gerando a linha sem delimitador de acordo com os campos. A field that fails to
            ' format raises the error to the caller.
            For Each campo As LayoutRegistro In campos
                linhaArquivo &= Me.formataCampo(campo)
            Next

            linhaArquivo = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(linhaArquivo, 0)

            Return linhaArquivo

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Formata e retornado o campo com o formato do layout passado por parametro
    ''' </summary>
    ''' <param name="layout">Layout do campo</param>
    ''' <returns>Campo formatado de acordo com o layout</returns>
    Private Function formataCampo(ByVal layout As LayoutRegistro) As String

        Try

            Dim resulado As String = ""

            Select Case layout.Tipo

                Case LayoutRegistro.TipoCampo.Alfanumerico

                    resulado = formataTexto(layout.Valor.ToString(), layout.Tamanho)

                Case LayoutRegistro.TipoCampo.AlfanumericoAlinhadoDireita

                    resulado = formataTexto(layout.Valor.ToString(), layout.Tamanho, True)

                Case LayoutRegistro.TipoCampo.Numerico

                    If layout.QuantidadeCasasDecimais > 0 Then
                        ' Val reads only leading numeric text, so "12abc" gives 12 and non-numeric
                        ' text gives 0.
                        resulado = Me.formataValorNumerico(Val(layout.Valor), layout.Tamanho, layout.QuantidadeCasasDecimais)
                    Else
                        ' CLng rounds halves to even: 12.5 becomes 12 and 13.5 becomes 14.
                        resulado = Me.formataNumero(CLng(Val(layout.Valor)), layout.Tamanho)
                    End If

                Case LayoutRegistro.TipoCampo.NumericoComSeparadorPonto

                    resulado = Me.formataValorNumerico(Val(layout.Valor), layout.Tamanho, layout.QuantidadeCasasDecimais, ".")

                Case LayoutRegistro.TipoCampo.Data

                    ' Nothing converts to Date.MinValue, giving "00010101".
                    resulado = Convert.ToDateTime(layout.Valor).ToString("yyyyMMdd")

                Case LayoutRegistro.TipoCampo.Telefone

                    resulado = Me.formataTexto(layout.Valor.ToString, layout.Tamanho)

            End Select

            Return resulado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Formata um valor inteiro no tamanho especificado
    ''' </summary>
    ''' <param name="valor">Valor que será formatado</param>
    ''' <param name="tamanho">Tamanho do campo</param>
    ''' <returns>Número formatado</returns>
    Public Function formataNumero(ByVal valor As Long, ByVal tamanho As Integer) As String

        Try

            ' A negative value, or one with more digits than tamanho, does not fit the field
            ' and raises an error.
            If valor < 0 OrElse valor.ToString.Length > tamanho Then
                Throw New ArgumentOutOfRangeException("valor")
            End If
            Return (valor.ToString.PadLeft(tamanho, "0"c))

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Formata um texto sem alterar os espaços
    ''' </summary>
    Public Function formataTexto(ByVal valor As String, ByVal tamanho As Integer, Optional ByVal alinharDireita As Boolean = False) As String

        Try
            Dim resultado As String
            If alinharDireita Then
                resultado = Trim(valor).ToString.PadLeft(tamanho, " "c)
            Else
                resultado = Trim(valor).ToString.PadRight(tamanho, " "c)
            End If

            ' Text is trimmed, padded, then cut to tamanho from the left. Overlong text loses its
            ' right end even when right-aligned.
            resultado = resultado.Substring(0, tamanho)
            Return resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Formata um valor númerico, retirando a vírgula e o ponto
    ''' </summary>
    ''' <param name="valor">Valor que será formatado</param>
    ''' <param name="tamanho">Tamanho do campo</param>
    ''' <param name="quantidadeCasasDecimais">Quantidade de casas decimais</param>
    ''' <param name="separadorDecimal">Separador decimal utilizado.</param>
    ''' <returns>Valor númerico formatado</returns>
    Public Function formataValorNumerico(ByVal valor As Double, ByVal tamanho As Integer, ByVal quantidadeCasasDecimais As Integer, Optional ByVal separadorDecimal As String = "") As String

        Dim strCasasDecimais As String = ""
        strCasasDecimais = strCasasDecimais.PadLeft(quantidadeCasasDecimais, "0"c)
        ' The result does not depend on the current culture. 1234.5 with 2
        ' decimals and size 10 gives "0000123450", or "0001234.50" with ".". A result
        ' longer than tamanho raises an error.
        Try
            ' Tirando a virgula e o ponto
            Dim numero As String = valor.ToString("##0." & strCasasDecimais, CultureInfo.InvariantCulture).Replace(".", separadorDecimal)
            If numero.Length > tamanho Then
                Throw New ArgumentOutOfRangeException("valor")
            End If
            Return numero.PadLeft(tamanho, "0"c)

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

#Region "Propriedade Delimitador"
    Public ReadOnly Property Delimitador() As String Implements IEstruturaArquivo.Delimitador
        Get
            Return ""
        End Get
    End Property
#End Region

End Class
