Imports System
Imports System.Text
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class MensagemUtil
    Implements IDisposable

    ''' <summary>
    ''' Returns an empty string when resultado is Nothing or has no messages, so an empty result
    ''' gets no header and no opening text. dtoDadosMensagem may be Nothing: then no header,
    ''' employee data or opening text is written, columns are still applied, and lines are cut at
    ''' 190 characters.
    ''' </summary>
    Public Function MontaMensagemResultado(dtoDadosMensagem As DTODadosFormularioMensagem, resultado As ResultadoExecucao, _
                                        considerarPosicaoCampoChave As Boolean) As String

        Dim sbConteudoMensagem As New StringBuilder
        Dim gerfolha As New GerCalculoFolha
        Dim gercap As New GerCapacitacao
        ' The {0} slot becomes "|" or, with the key column, "|key description|", e.g.
        ' "Cód.func|Nome|Empresa|Obra|Chave|Observação".
        Dim strCabecalho As String = "Cód.func|Nome|Empresa|Obra{0}Observação"
        Dim formatarEmColunas As Boolean = True
        Try

            If resultado Is Nothing Then Return String.Empty
            If resultado.QuantidadeMensagens = 0 Then Return String.Empty

            'aplica o cabeçalho
            strCabecalho = String.Format(strCabecalho, If(considerarPosicaoCampoChave, "|" & (If(dtoDadosMensagem Is Nothing, String.Empty, dtoDadosMensagem.DescricaoCampoChave) & "|"), "|"))

            If Not dtoDadosMensagem Is Nothing Then

                formatarEmColunas = dtoDadosMensagem.FormatarEmColunas
                If Not String.IsNullOrEmpty(dtoDadosMensagem.MensgemInicial) Then
                    sbConteudoMensagem.AppendLine(dtoDadosMensagem.MensgemInicial)
                End If
                If dtoDadosMensagem.MontarCabecalho Then
                    sbConteudoMensagem.AppendLine(strCabecalho)
                End If
            End If

            ' CShort throws OverflowException above 32768 messages.
            Dim qtdeItens As Short = CShort(resultado.QuantidadeMensagens - 1)
            For i As Short = 0 To qtdeItens
                ' Only the first message carries the employee data. Later messages start a new
                ' line with blank placeholder columns, so their text stays under Observação.
                If i = 0 AndAlso Not dtoDadosMensagem Is Nothing Then

                    sbConteudoMensagem.Append(String.Format("{0}|{1}",
                                                            If(dtoDadosMensagem.PreencheDadosFuncionario, dtoDadosMensagem.DadosFuncionarioFormatado,
                                                            DTODadosFormularioMensagem.DadosFormatadosEmBranco(considerarPosicaoCampoChave)),
                                                            resultado.MensagemPosicao(CType(i, Short))))
                Else

                    sbConteudoMensagem.Append(String.Format("{0}|{1}", vbNewLine & DTODadosFormularioMensagem.DadosFormatadosEmBranco(considerarPosicaoCampoChave),
                                                            resultado.MensagemPosicao(CType(i, Short))))
                End If
            Next

            If formatarEmColunas AndAlso sbConteudoMensagem.Length > 0 Then

                ' Every column but the last gets a width: 10, 30, 7, 6, plus 8 with the key. The
                ' trailing 50 only applies if a message itself contains "|".
                Return DevolveMensagensEmColunas(sbConteudoMensagem.ToString(), String.Format("10;30;7;6;{0}50", If(considerarPosicaoCampoChave, "8;", String.Empty)), If(dtoDadosMensagem Is Nothing, 190, dtoDadosMensagem.QuantidadeCaracterPorLinha))
            Else
                Return sbConteudoMensagem.ToString()
            End If

        Catch

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each line is cut to intLimiteDeCharPorLinha before splitting on "|", so separators count
    ''' toward the limit and the rightmost columns get trimmed. Each column but the last is padded
    ''' or cut to its width plus two spaces. A missing or empty width means 30, and a non-numeric
    ''' one throws. Example: "12|Ana" with "5" gives "12     Ana".
    ''' </summary>
    Public Function DevolveMensagensEmColunas(ByVal strMensagem As String, Optional strEspacoEntreColunas As String = "", Optional intLimiteDeCharPorLinha As Integer = 190) As String

        Try
            Dim m As Integer
            Dim FuncaoDecomposta() As String 'ARRAY DE DADOS A SER PROCESSADO
            Dim FuncaoDecompostaItens() As String 'ARRAY DE DADOS A SER PROCESSADO
            Dim DadosEspacos() As String 'ARRAY DO ESPAÇOS 
            Dim k As Integer
            Dim intEspacos As Integer
            Dim Mensagem As String

            ' Splitting on vbCr leaves each CrLf's vbLf at the start of the next piece. That vbLf
            ' is moved to the output before the line is cut and split into columns.
            FuncaoDecomposta = Split(strMensagem, vbCr) 'CONTEM AS NOOVAS LINHAS
            DadosEspacos = Split(strEspacoEntreColunas, ";") 'CONTEM OS ESPAÇOS ENTRE COLUNAS
            Mensagem = "" 'VARIAVEL DE RETORNO

            For m = 0 To UBound(FuncaoDecomposta)
                If FuncaoDecomposta(m).StartsWith(vbLf) Then
                    Mensagem = Mensagem & vbLf
                    FuncaoDecomposta(m) = Mid(FuncaoDecomposta(m), 2)
                End If
                FuncaoDecomposta(m) = Mid(FuncaoDecomposta(m), 1, intLimiteDeCharPorLinha)
                'armazena dados das colunas de informações    
                If InStr(1, FuncaoDecomposta(m), "|") > 0 Then
                    'processa linha cortando o separador de colunas em colunas
                    FuncaoDecompostaItens = Split(FuncaoDecomposta(m), "|")

                    'processa em busca dos espaços entre as colunas
                    For k = 0 To UBound(FuncaoDecompostaItens)
                        'verifica se o conteudo da coluna
                        If k = UBound(FuncaoDecompostaItens) Then
                            'se for a última coluna da linha,
                            'apenas adiciona o conteúdo dela sem atribuir espaços
                            Mensagem = Mensagem & FuncaoDecompostaItens(k)

                        Else
                            'se for diferente da última coluna, aplica os espaços antes da proxima coluna
                            'CASO EXISTA A DEFINIÇÂO DE DADOS QUANTO AOS ESPAÇOS ENTRE COLUNAS
                            If UBound(DadosEspacos) >= k Then

                                If DadosEspacos(k) = "" Then
                                    intEspacos = 30
                                Else
                                    intEspacos = DadosEspacos(k)
                                End If

                                Mensagem = Mensagem & Left(FuncaoDecompostaItens(k) & Space(intEspacos), intEspacos) & Space(2)
                            Else
                                'CASO NÃO EXISTA A DEFINIÇÂO DE DADOS QUANTO AOS ESPAÇOS ENTRE COLUNAS
                                'PADRÂO É 30
                                Mensagem = Mensagem & Left(FuncaoDecompostaItens(k) & Space(30), 30) & Space(2)
                            End If

                        End If

                    Next

                Else
                    'caso não tenha sido definido o ponteiro de separação de colunas para a linha
                    'não executa processamentos de espaços, inclui os dados e parte para a próxima linha
                    Mensagem = Mensagem & FuncaoDecomposta(m)
                End If

            Next

            ' Any bare vbLf also becomes CrLf, and the result always ends with CrLf.
            Return Mensagem.Replace(vbLf, vbCrLf) & vbCrLf

        Catch ex As System.Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Nothing or an empty array gives "". With no last-item separator the items must be strings.
    ''' Otherwise the trimmed last separator goes between spaces: {"a","b","c"}, ", ", "e" gives "a,
    ''' b e c". separadorUltimoItem must not be Nothing.
    ''' </summary>
    Public Shared Function RetornarItensVetorSeparador(vetor As System.Array, separadorItens As String, _
                                                       Optional separadorUltimoItem As String = "") As String

        Dim text As New System.Text.StringBuilder()
        If IsNothing(vetor) Then
            Return text.ToString()
        ElseIf vetor.Length = 0 Then
            Return text.ToString()
        End If
        If String.IsNullOrEmpty(separadorUltimoItem.Trim()) Then
            Return String.Join(separadorItens, vetor.Cast(Of String))
        ElseIf vetor.Length = 1 Then
            Return vetor(0).ToString()
        Else
            For index As Integer = 0 To vetor.Length - 1
                If index = 0 Then
                    text.Append(vetor(index).ToString())
                Else
                    'separador utilizado para última posição
                    If index = vetor.Length - 1 Then
                        text.Append(String.Format(" {0} ", separadorUltimoItem.Trim()))
                    Else
                        text.Append(separadorItens)
                    End If
                    text.Append(vetor(index))
                End If
            Next
            Return text.ToString()
        End If

    End Function


#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
