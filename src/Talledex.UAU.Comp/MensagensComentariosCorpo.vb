' Formats one line of an employee comment that records a field's title, an optional previous value
' and a new value, each padded to a fixed width. Some constructor overloads take a
' TiposComentariosCorpo option. The others take an integer type, in which case the option becomes
' Outros and the integer goes to strOpcao. Mensagem runs both values through
' PreencheDescricaoAlteracaoLog, which turns known numeric codes into "code - label" text for the
' chosen option, and then pads every part with MensagensComentarios.GetCaptionFormat.
Imports System.Text

Public Class MensagensComentariosCorpo
    Implements IMensagensComentarios
#Region "VARIAVEIS LOCAIS PARA ALTERAÇÕES"

    ''' <summary>
    ''' Selects which code table PreencheDescricaoAlteracaoLog applies to both the old and the new
    ''' value.
    ''' </summary>
    Private bytOpcao As TiposComentariosCorpo
    Private strOpcao As Integer
    Private Espacos As Integer
    Private Titulo As String
    Private Descricao As String
    Private DescricaoOld As String
#End Region

#Region "CONSTRUTORES"
    Public Sub New(ByVal OpcaoComentario As TiposComentariosCorpo, _
                   ByVal EspacosLinha As Integer, _
                   ByVal TituloComentario As String, _
                   ByVal RespostaComentario As String)

        Me.bytOpcao = OpcaoComentario
        Me.Descricao = RespostaComentario
        ' An empty old value means Mensagem prints only the new value after the title.
        Me.DescricaoOld = String.Empty
        Me.Espacos = EspacosLinha

        Me.Titulo = TituloComentario
        Me.strOpcao = 0
    End Sub

    Public Sub New(ByVal TipoComentario As Integer, _
                   ByVal EspacosLinha As Integer, _
                   ByVal TituloComentario As String, _
                   ByVal RespostaComentario As String)

        ' SOMENTE QUANDO NA UTILIZAÇÃO DE TIPOS DIVERSOS NO COMENTARIO
        Me.bytOpcao = TiposComentariosCorpo.Outros
        Me.Descricao = RespostaComentario
        Me.DescricaoOld = String.Empty
        Me.Espacos = EspacosLinha

        Me.Titulo = TituloComentario
        ' The integer is kept in strOpcao, while the option itself is fixed to Outros, so values
        ' pass through untranslated.
        Me.strOpcao = TipoComentario
    End Sub

    Public Sub New(ByVal OpcaoComentario As TiposComentariosCorpo,
                   ByVal EspacosLinha As Integer,
                   ByVal TituloComentario As String,
                   ByVal RespostaComentarioOld As String,
                   ByVal RespostaComentario As String)

        Me.bytOpcao = OpcaoComentario
        Me.Descricao = RespostaComentario
        Me.Titulo = TituloComentario
        Me.DescricaoOld = RespostaComentarioOld
        Me.Espacos = EspacosLinha
        Me.strOpcao = 0
    End Sub

    Public Sub New(ByVal TipoComentario As Integer, _
                   ByVal EspacosLinha As Integer, _
                   ByVal TituloComentario As String, _
                   ByVal RespostaComentarioOld As String, _
                   ByVal RespostaComentario As String)

        ' SOMENTE QUANDO NA UTILIZAÇÃO DE TIPOS DIVERSOS NO COMENTARIO
        Me.bytOpcao = TiposComentariosCorpo.Outros
        Me.Descricao = RespostaComentario
        Me.Titulo = TituloComentario
        Me.DescricaoOld = RespostaComentarioOld
        Me.Espacos = EspacosLinha
        Me.strOpcao = TipoComentario
    End Sub
#End Region

#Region "MÉTODOS FUNÇÕES E PROPRIEDADES"

#Region "AbaTipoComentario"

    Public ReadOnly Property Mensagem As String Implements IMensagensComentarios.Mensagem
        Get
            '->>>SOMA MENSAGENS DE HISTÓRICO DIRETO NO COMENTARIO DO FUNCIONÁRIO
            '>>>>>>>>>>>>>>>>>>>>>>
            Dim comentario As New StringBuilder
            Dim respostaAnt As String = String.Empty
            ' The old-value column appears only when DescricaoOld is non-empty, while the new
            ' value is always formatted.
            If Not String.IsNullOrEmpty(DescricaoOld) Then
                respostaAnt = MensagensComentarios.GetCaptionFormat(PreencheDescricaoAlteracaoLog(DescricaoOld), Espacos)
            End If
            ' Take Espacos 10, option FGTS, title "FGTS", old "0" and new "1". The line reads
            ' "FGTS" plus six spaces, a colon, "0 - Não op" and "1 - Optant", because each
            ' translated label is cut to ten characters.
            comentario.Append(String.Format("{0}:{1}{2}", MensagensComentarios.GetCaptionFormat(Titulo, Espacos), respostaAnt, MensagensComentarios.GetCaptionFormat(PreencheDescricaoAlteracaoLog(Descricao), Espacos)))

            comentario.AppendLine("")
            Return comentario.ToString
        End Get
    End Property

    Private Function PreencheDescricaoAlteracaoLog(ByVal value As String) As String

        Dim sfinal As New StringBuilder

        Select Case Me.bytOpcao
            Case TiposComentariosCorpo.Nao_0__Sim_1
                ' Here value is a string compared with integer cases, so the match is numeric and
                ' "1" selects Case 1. Text that cannot be read as a number raises
                ' InvalidCastException instead of reaching Case Else.
                Select Case value
                    Case 0
                        Return "0 - Não"
                    Case 1
                        Return "1 - Sim"
                    Case Else
                        Return value
                End Select

            Case TiposComentariosCorpo.FGTS
                Select Case value
                    Case 0
                        Return "0 - Não optante"
                    Case 1
                        Return "1 - Optante 8%"
                    Case 2
                        Return "2 - Temporário"
                    Case 3
                        Return "3 - Optante 2%"
                    Case Else
                        Return value
                End Select
            ' This table has no entry for 0, so "0" comes back unchanged through Case Else.
            Case TiposComentariosCorpo.TipoSalario
                Select Case value
                    Case 1
                        Return "1 - Mensal"
                    Case 2
                        Return "2 - Quinzenal"
                    Case 3
                        Return "3 - Semanal"
                    Case 4
                        Return "4 - Diário"
                    Case 5
                        Return "5 - Horista"
                    Case 6
                        Return "6 - Hora-aula"
                    Case 7
                        Return "7 - Tarefa"
                    Case 8
                        Return "8 - Pró-labore"
                    Case 9
                        Return "9 - RPA"
                    Case Else
                        Return value
                End Select
            ' The mapping here is the reverse of Nao_0__Sim_1: 0 means Sim and 1 means Não.
            Case TiposComentariosCorpo.Sim_0__Nao_1
                Select Case value
                    Case 0
                        Return "0 - Sim"
                    Case 1
                        Return "1 - Não"
                    Case Else
                        Return value
                End Select

            Case TiposComentariosCorpo.Ativo_0__Inativo_1
                Select Case value
                    Case 0
                        Return "0 - Ativo"
                    Case 1
                        Return "1 - Inativo"
                    Case Else
                        Return value
                End Select

            ' Outros, and any option without a table, return the text exactly as received without
            ' any numeric comparison.
            Case Else
                Return value

        End Select

    End Function

#End Region

#End Region

End Class
