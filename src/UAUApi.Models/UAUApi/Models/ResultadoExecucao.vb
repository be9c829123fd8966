' Collects the outcome of an operation: success and continue flags, a validated field name, one
' summary message and a list of typed Mensagem entries. Every AddMensagem overload ends in the one
' that takes a type and a TipoAcao, and that overload creates the list on first use. MensagensHtml
' renders the list as HTML spans on each read. ResultadoExecucaoUsuario extends the result with
' user flags and an original e-mail.
Namespace UAUApi.Models
Public Class ResultadoExecucao

    Private campoValidadoField As String
    Private tipoField As Mensagem.TipoMensagem
    Private sucessoField As Boolean
    Private mensagemField As String
    Private continuaField As Boolean
    ''' <summary>
    ''' Stays Nothing until the first AddMensagem call, so Mensagens returns Nothing for a result
    ''' that has no messages.
    ''' </summary>
    Private mensagensValue As List(Of Mensagem)

    Public ReadOnly Property Mensagens() As List(Of Mensagem)
        Get
            Return Me.mensagensValue
        End Get
    End Property

    Public Property CampoValidado() As String
        Get
            Return Me.campoValidadoField
        End Get
        Set(ByVal value As String)
            Me.campoValidadoField = value
        End Set
    End Property

    Public Property Tipo() As Mensagem.TipoMensagem
        Get
            Return Me.tipoField
        End Get
        Set(ByVal value As Mensagem.TipoMensagem)
            Me.tipoField = value
        End Set
    End Property

    Public Property Sucesso() As Boolean
        Get
            Return Me.sucessoField
        End Get
        Set(ByVal value As Boolean)
            Me.sucessoField = value
        End Set
    End Property

    Public Property Mensagem() As String
        Get
            Return Me.mensagemField
        End Get
        Set(ByVal value As String)
            Me.mensagemField = value
        End Set
    End Property

    Public Property Continua() As Boolean
        Get
            Return Me.continuaField
        End Get
        Set(ByVal value As Boolean)
            Me.continuaField = value
        End Set
    End Property

    ''' <summary>
    ''' Gera o conjunto de mensagens em html
    ''' </summary>
    Public ReadOnly Property MensagensHtml() As Text.StringBuilder
        Get
            ' Builds a new StringBuilder on every read, so entries added later show up on the next
            ' read.
            Return Me.ObterMensagemTexto
        End Get
    End Property

    Public Sub AddMensagem(ByVal tipo As Mensagem.TipoMensagem, ByVal msg As String, ByVal tipoAcao As Enumeradores.TipoAcao)
        Try
            If Me.mensagensValue Is Nothing Then
                Me.mensagensValue = New List(Of Mensagem)
            End If
            Dim m As New Global.UAUApi.Models.Mensagem(tipo, msg, tipoAcao)
            Me.mensagensValue.Add(m)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AddMensagem(ByVal tipo As Mensagem.TipoMensagem, ByVal msg As String)
        Try
            Me.AddMensagem(tipo, msg, Enumeradores.TipoAcao.NENHUM)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub AddMensagem(ByVal msg As String)
        Try
            ' Only this overload also overwrites the summary Mensagem property, which then holds
            ' this text until it is set again.
            Me.mensagemField = msg
            Me.AddMensagem(Global.UAUApi.Models.Mensagem.TipoMensagem.Informativa, msg, Enumeradores.TipoAcao.NENHUM)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private Function ObterMensagemTexto() As Text.StringBuilder
        Try
            Dim msg As New Text.StringBuilder
            If Me.Mensagens IsNot Nothing Then
                For Each m As Mensagem In Me.Mensagens
                    ' Alerta and Sucesso get spans with the text-warning and text-success classes,
                    ' and Informativa gets a plain span. Erro and Confirmacao match no case, so
                    ' their Descricao is left out, but the two line breaks below are still
                    ' appended.
                    Select Case m.TipoMens
                        Case Global.UAUApi.Models.Mensagem.TipoMensagem.Alerta
                            msg.AppendFormat("<span class='text-warning'>{0}</span>", m.Descricao)
                        Case Global.UAUApi.Models.Mensagem.TipoMensagem.Informativa
                            msg.AppendFormat("<span>{0}</span>", m.Descricao)
                        Case Global.UAUApi.Models.Mensagem.TipoMensagem.Sucesso
                            msg.AppendFormat("<span class='text-success'>{0}</span>", m.Descricao)
                    End Select

                    ' Each entry is followed by two break lines, so two messages produce four
                    ' break lines.
                    msg.AppendLine("</br>")
                    msg.AppendLine("</br>")
                Next
            End If
            Return msg
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class

''' <summary>
''' Adds two Boolean flags and EmailOriginal to the base result, with no behaviour of its own.
''' </summary>
Public Class ResultadoExecucaoUsuario
    Inherits ResultadoExecucao
    Public Property MarcouRepresentaDepartamento As Boolean

    Public Property MarcouRepresentaGrupo As Boolean

    Public Property EmailOriginal As String

End Class
End Namespace
