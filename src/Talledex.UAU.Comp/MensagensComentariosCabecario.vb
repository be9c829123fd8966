''' <summary>
''' Builds one of two header blocks for employee comments, and the constructor used decides which
''' one. The overload taking an old description sets Cabecario1, and the overload taking a user sets
''' Cabecario2. Mensagem reads the stored type on every access and calls the matching builder, which
''' pads its labels through MensagensComentarios.GetCaptionFormat.
''' </summary>
Public Class MensagensComentariosCabecario
    Implements IMensagensComentarios
    Private tipoMensagem As TiposComentarios

    Private Espacos As Integer
    Private Usuario As String
    Private Titulo As String
    Private Descricao As String
    Private DescricaoOld As String

    Public Sub New(ByVal EspacosLinha As Integer, ByVal tituloComentario As String, ByVal DescricaoComentarioOld As String, ByVal DescricaoComentario As String)
        Me.tipoMensagem = TiposComentarios.Cabecario1
        Me.Usuario = String.Empty
        Me.Espacos = EspacosLinha
        Me.Titulo = tituloComentario
        Me.Descricao = DescricaoComentario
        Me.DescricaoOld = DescricaoComentarioOld
    End Sub

    Public Sub New(ByVal usuarioComentario As String, ByVal EspacosLinha As Integer, ByVal tituloComentario As String, ByVal DescricaoComentario As String)
        Me.tipoMensagem = TiposComentarios.Cabecario2
        Me.Usuario = usuarioComentario
        Me.Espacos = EspacosLinha
        Me.Titulo = tituloComentario
        Me.Descricao = DescricaoComentario
        Me.DescricaoOld = String.Empty
    End Sub

    Public ReadOnly Property Mensagem As String Implements IMensagensComentarios.Mensagem
        Get
            ' The text is rebuilt on every read, so a Cabecario1 block carries the time of that
            ' read, not the time of construction.
            Select Case tipoMensagem
                Case TiposComentarios.Cabecario1
                    Return MontaCabecario1()
                Case TiposComentarios.Cabecario2
                    Return MontaCabecario2()
                Case Else
                    ' Both constructors store one of the two handled types, so this exception is
                    ' reached only if the private field holds some other value.
                    Throw New System.Exception("Tipo não existente para o cabeçario")
            End Select
        End Get
    End Property

    Private Function MontaCabecario1() As String
        'APRESENTAR ABAIXO DAQUI SE HOUVER ALGUMA MODIFICAÇÃO EM ALGUM CÓDIGO DE HISTÓRICO OU COMENTÁRIOS DE ADMISSÃO
        '->>>>>>>>>>>>>>>>>>>>>>>>>>
        Dim comentario As New System.Text.StringBuilder

        comentario.AppendLine("*******Alterações efetuadas******")
        comentario.AppendLine(String.Format("{0}:{1}", MensagensComentarios.GetCaptionFormat("Usuário", Espacos), Me.Usuario))
        ' Labels are padded to Espacos before the colon. With Espacos 10, "Data" becomes "Data"
        ' plus six spaces, so each value starts in the same column.
        comentario.AppendLine(String.Format("{0}:{1}", MensagensComentarios.GetCaptionFormat("Data", Espacos), Date.Now.ToString("dd/MM/yyyy HH:mm:ss")))
        comentario.AppendLine(String.Format("{0}:{1}", MensagensComentarios.GetCaptionFormat(Titulo, Espacos), Descricao))
        comentario.AppendLine("")
        Return comentario.ToString
    End Function
    Private Function MontaCabecario2() As String

        Dim comentario As New System.Text.StringBuilder


        ' The old and new descriptions are each padded or cut to Espacos characters and written
        ' side by side with no separator, followed by a single line break.
        comentario.Append(MensagensComentarios.GetCaptionFormat(DescricaoOld, Espacos))
        comentario.Append(MensagensComentarios.GetCaptionFormat(Descricao, Espacos))

        comentario.AppendLine("")
        Return comentario.ToString

    End Function

End Class
