Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Xml
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports UAUADODB

Namespace Utilitarios
Public Class Funcoes

    ''' <summary>
    ''' Retorna a diferença em dias 360 entre duas datas.
    ''' </summary>
    ''' <param name="dataInicial">Data Inicial</param>
    ''' <param name="dataFinal">Data final</param>
    ''' <param name="totalMes">Total de dias já calculados</param>
    ''' <returns>Retorna a diferença em dias 360 entre duas datas. </returns>
    Public Shared Function Dias360(ByVal dataInicial As Date, ByVal dataFinal As Date, ByVal totalMes As Integer) As Integer
        Try
            ' When both dates fall in the same month and dataInicial is not earlier, totalMes is
            ' returned unchanged. When dataInicial is in a later month than dataFinal, every call
            ' goes to the final branch and the recursion never ends.
            If DateDiff(DateInterval.Month, dataInicial, dataFinal) = 0 Then

                Select Case dataInicial
                    Case Is < dataFinal

                        Do While dataInicial < dataFinal

                            If dataInicial.Month = 2 AndAlso dataInicial.Day = 28 Then
                                totalMes = totalMes + 3
                                dataInicial = New Date(dataInicial.Year, 3, 1)
                            Else
                                dataInicial = DateAdd(DateInterval.Day, 1, dataInicial)

                                If dataInicial.Day < 31 Then
                                    totalMes = totalMes + 1
                                End If
                            End If
                        Loop

                End Select

                Return totalMes

            ElseIf dataFinal >= DateAdd(DateInterval.Month, 1, dataInicial) Then
                ' Adds 30 unless the month addition clipped the day. Example: 31 Jan plus one
                ' month is 28 Feb in a 28-day February, adding 30 - (31 - 28) = 27.
                totalMes = totalMes + 30 - (dataInicial.Day - DateAdd(DateInterval.Month, 1, dataInicial).Day)
                dataInicial = DateAdd(DateInterval.Month, 1, dataInicial)

            Else
                Do

                    If dataInicial.Month = 2 AndAlso dataInicial.Day = 28 Then
                        totalMes = totalMes + 3
                        dataInicial = New Date(dataInicial.Year, 3, 1)
                    Else
                        dataInicial = DateAdd(DateInterval.Day, 1, dataInicial)

                        If dataInicial.Day < 31 Then
                            totalMes = totalMes + 1
                        End If
                    End If
                Loop While dataInicial < dataFinal
            End If

            totalMes = Dias360(dataInicial, dataFinal, totalMes)
            Return totalMes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converte um percentual 1 em percentual 100
    ''' </summary>
    ''' <param name="valor">Decimal com o percentual a ser convertido</param>
    ''' <returns>Retorna o percentual de 1 em 100</returns>
    Public Shared Function Converter1PercentualPara100(valor As Decimal) As Decimal
        ' Example: 0.125 becomes 12.5.
        Dim percentual As Decimal
        Try
            percentual = valor * 100

            Return percentual

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converte um percentual 100 em percentual 1
    ''' </summary>
    ''' <param name="valor">Decimal com o percentual a ser convertido</param>
    ''' <returns>Retorna o percentual de 100 em 1</returns>
    Public Shared Function Converter100PercentualPara1(valor As Decimal) As Decimal
        ' Example: 12.5 becomes 0.125.
        Dim percentual As Decimal
        Try
            percentual = valor / 100

            Return percentual

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary> Recebe um Enumerador como parametro e retorna um
    ''' List(Of Integer) com os seus valores em Inteiro </summary> 
    ''' <param name="enumerador"> Type do Enumerador que sera convertido
    ''' </param> 
    ''' <returns> Retorna um List(Of Integer) </returns> 
    Public Shared Function ConverterEnumeradorParaListaDeInteiros(ByVal enumerador As Type) As List(Of Integer)
        ' Enum.GetValues throws ArgumentException for a non-enum Type. The Int32 range variable
        ' unboxes each value, which only succeeds when the enum's underlying type is Integer.
        Try

            Return (From i As Int32 In [Enum].GetValues(enumerador)
                    Select i).ToList()

        Catch : Throw
        End Try
    End Function

	Public Shared Function RetornaDataSet(ByVal rsDados As Recordset, ByVal strNomeTabela As String) As DataSet

		Dim dsResultado As DataSet


		dsResultado = New DataSet

		' This overload reads the ADO Recordset into a new DataTable named strNomeTabela.
		Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dsResultado, CType(rsDados, Object), strNomeTabela)

		Return dsResultado

	End Function

	Public Shared Function GerarChaveProrrogacaoDeParcela(ByVal obra As String, ByVal numeroVenda As Integer, ByVal numeroParcela As Integer, ByVal numeroGeralParcela As Integer, ByVal tipoParcela As String) As String
		' The order is sale, installment, building site, type, general number, which differs from
		' the parameter order. Example: 12, 3, "A1", "P", 7 gives "12-3-A1-P-7". A hyphen inside
		' obra or tipoParcela makes the key ambiguous when it is split.
		Return numeroVenda & "-" & numeroParcela & "-" & obra & "-" & tipoParcela & "-" & numeroGeralParcela
	End Function

	Public Shared Function CarregarXMLDocumentDoArquivo(ByVal caminhoDoArquivo As String) As XmlDocument

		Dim XmlVenda As XmlDocument = New XmlDocument
		Dim ler As System.IO.StreamReader = New System.IO.StreamReader(caminhoDoArquivo)
		' Lines are joined with no separator, so line breaks in the text are lost. An empty file
		' leaves str as Nothing. The file's encoding is decided by StreamReader, not by the XML
		' declaration.
		Dim str As String = ler.ReadLine

		Do While ler.EndOfStream = False
			str = str & ler.ReadLine
		Loop
		ler.Close()

		XmlVenda.LoadXml(str)

		Return XmlVenda

	End Function

	Public Shared Function ValideXmlComXsd(ByVal XmlVenda As XmlDocument, ByVal ArquivoXSD As String()) As String

		Dim ValidadorXml As XMLValidador = New XMLValidador

		Dim sb As StringBuilder = New StringBuilder

		Try

			' Validates the serialized document, OuterXml.
			ValidadorXml.ValidarXML(XmlVenda.OuterXml, ArquivoXSD, New String() {String.Empty})

			' Each error is followed by a blank line. The result is an empty string when Erros is
			' empty.
			For Each erro As String In ValidadorXml.Erros
				sb.AppendLine(erro)
				sb.AppendLine()
			Next

			Return sb.ToString()

		Catch ex As Exception
			Throw
		End Try

	End Function

End Class
End Namespace
