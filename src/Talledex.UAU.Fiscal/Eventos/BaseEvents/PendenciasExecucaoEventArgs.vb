' Defines event arguments that carry either one pending-issue message or a list of them, plus
' COM-exposed versions of the alert, action-progress and pending-issue arguments. The abstract
' base in Eventos.BaseEvents is hidden from COM, while the three classes in Eventos use ComClass
' so COM clients can use them. The COM alert version also carries a PermissaoNFe value. Both
' pending-issue classes run in one of two modes chosen by the constructor: a single message with
' no list, or a list with an empty single message. Their indexed reads return an empty string for
' any position outside the count.
Imports System.Runtime.InteropServices

Namespace Eventos.BaseEvents

    <ComVisible(False)> _
    Public MustInherit Class PendenciasExecucaoEventArgs
        Inherits EventArgs

#Region "Atributos"

        ''' <summary>
        ''' Non-Nothing only in list mode; whether it is present decides which mode the indexed
        ''' reads use.
        ''' </summary>
        Protected _ListaMensagem As List(Of String)

        Protected _Mensagem As String
#End Region

#Region "Construtores"

        ''' <summary>
        ''' Single-message mode: the list stays Nothing, so QuantidadeMensagens reports 1 and index
        ''' 0 returns this message.
        ''' </summary>
        Public Sub New(ByVal Mensagem As String)
            MyBase.New()
            _Mensagem = Mensagem
            _ListaMensagem = Nothing
        End Sub

        ''' <summary>
        ''' List mode: the parameterless Mensagem returns empty and messages are read by index. Only
        ''' the list reference is stored, so later changes to that list show through
        ''' QuantidadeMensagens and Mensagem(Index).
        ''' </summary>
        Public Sub New(ByVal ListaMensagens As List(Of String))
            MyBase.New()
            _ListaMensagem = ListaMensagens
            _Mensagem = String.Empty
        End Sub
#End Region

#Region "Propriedades"
        ''' <summary>
        ''' Carries text only in single-message mode; in list mode it returns String.Empty.
        ''' </summary>
        Public Overridable ReadOnly Property Mensagem() As String
            Get
                Return _Mensagem
            End Get
        End Property

        Public Overridable ReadOnly Property Mensagem(ByVal Index As Integer) As String
            Get
                Return RetornaMensagem(Index)
            End Get
        End Property

        ''' <summary>
        ''' Computed on each read: 1 when no list was given, otherwise the list's current Count,
        ''' which is 0 for an empty list.
        ''' </summary>
        Public Overridable ReadOnly Property QuantidadeMensagens() As Integer
            Get
                If IsNothing(_ListaMensagem) Then
                    QuantidadeMensagens = 1
                Else
                    QuantidadeMensagens = _ListaMensagem.Count
                End If
            End Get
        End Property

#End Region

#Region "Métodos Privados"

        ''' <summary>
        ''' Bounds are checked first: with a three-item list, Index 3 or -1 returns String.Empty
        ''' instead of throwing, and with an empty list every index does. The default of -1 also
        ''' yields an empty string.
        ''' </summary>
        Private Function RetornaMensagem(Optional ByVal Index As Integer = -1) As String

            If Index < 0 Or Index >= Me.QuantidadeMensagens Then
                RetornaMensagem = String.Empty
                Exit Function
            End If

            ' In single mode only index 0 passes the bounds check, and it returns _Mensagem.
            If (Me.QuantidadeMensagens = 1) AndAlso (_ListaMensagem Is Nothing) Then
                RetornaMensagem = _Mensagem
            ElseIf Not _ListaMensagem Is Nothing Then
                RetornaMensagem = _ListaMensagem.Item(Index)
            Else
                RetornaMensagem = String.Empty
            End If

        End Function

#End Region

    End Class

End Namespace

#Region "Eventos COM"

Namespace Eventos

    ''' <summary>
    ''' COM alert arguments with the same message, question flag and writable yes/no answer as the
    ''' base alert, plus a PermissaoNFe value fixed at construction.
    ''' </summary>
    <ComClass()> _
    Public Class AlertaExecucaoEventArgs
        Inherits System.EventArgs

#Region "Atributos"

        Private MensagemValue As String
        Private ExecutarPerguntaValue As Boolean
        Private RetornoDecisaoSimNaoValue As Boolean
        Private PermissaoExecucaoValue As Talledex.UAU.Fiscal.NFe.PermissaoNFe

#End Region

#Region "Construtores"

        Public Sub New(ByVal Mensagem As String, ByVal ExecutarDialogo As Boolean, ByVal TipoPermissao As Talledex.UAU.Fiscal.NFe.PermissaoNFe)
            MyBase.New()
            MensagemValue = Mensagem
            ExecutarPerguntaValue = ExecutarDialogo
            PermissaoExecucaoValue = TipoPermissao
        End Sub

#End Region

#Region "Propriedades"

        Public ReadOnly Property Mensagem() As String
            Get
                Mensagem = MensagemValue
            End Get
        End Property

        Public ReadOnly Property ExecutarPergunta() As Boolean
            Get
                ExecutarPergunta = ExecutarPerguntaValue
            End Get
        End Property

        Public ReadOnly Property PermissaoExecucao() As Talledex.UAU.Fiscal.NFe.PermissaoNFe
            Get
                PermissaoExecucao = PermissaoExecucaoValue
            End Get
        End Property

        Public Property RetornoDecisaoSimNao() As Boolean
            Get
                RetornoDecisaoSimNao = RetornoDecisaoSimNaoValue
            End Get
            Set(ByVal value As Boolean)
                RetornoDecisaoSimNaoValue = value
            End Set
        End Property

#End Region

    End Class

End Namespace

Namespace Eventos

    ''' <summary>
    ''' COM version of the progress arguments; its properties are not Overridable and read private
    ''' fields set once by the constructor.
    ''' </summary>
    <ComClass()> _
    Public Class ExecutarAcaoEventArgs
        Inherits System.EventArgs

#Region "Atributos"

        Private MensagemValue As String
        Private ProgressoValue As Integer

#End Region

#Region "Construtores"

        Public Sub New(ByVal TextoMensagem As String, ByVal PorcentagemConcluida As Integer)
            MyBase.New()
            MensagemValue = TextoMensagem
            ProgressoValue = PorcentagemConcluida
        End Sub

#End Region

#Region "Propriedades"
        Public ReadOnly Property Mensagem() As String
            Get
                Mensagem = MensagemValue
            End Get
        End Property

        Public ReadOnly Property Progresso() As Integer
            Get
                Progresso = ProgressoValue
            End Get
        End Property

#End Region

    End Class

End Namespace

Namespace Eventos

    <ComClass()> _
    Public Class PendenciasExecucaoEventArgs
        Inherits System.EventArgs

#Region "Atributos"

        Private QuantidadeMensagensValue As Integer
        Private MensagemValue As String
        Private MensagemLista As List(Of String)

#End Region

#Region "Construtores"

        ''' <summary>
        ''' Unlike the base class, the count is stored once at construction instead of being
        ''' computed on each read; here it is set to 1.
        ''' </summary>
        Public Sub New(ByVal TextoMensagem As String)
            MyBase.new()
            MensagemValue = TextoMensagem
            MensagemLista = Nothing
            QuantidadeMensagensValue = 1
        End Sub

        Public Sub New(ByVal ListaMensagens As List(Of String))
            MyBase.new()
            MensagemLista = ListaMensagens
            MensagemValue = ""
            ' The count is taken from the list at this point. Mensagem(Pos) checks bounds against
            ' this stored value but reads items from the list itself, so items added to the list
            ' later cannot be reached.
            QuantidadeMensagensValue = ListaMensagens.Count
        End Sub

#End Region

#Region "Propriedades"
        ''' <summary>
        ''' Out-of-range positions return an empty string. In single mode position 0 returns the
        ''' message, and in list mode the item at Pos is returned.
        ''' </summary>
        Public ReadOnly Property Mensagem(ByVal Pos As Integer) As String
            Get
                If (Pos < 0) Or (Pos >= Me.QuantidadeMensagens) Then
                    Mensagem = ""
                    Exit Property
                End If

                If (Me.QuantidadeMensagensValue = 1) AndAlso (MensagemLista Is Nothing) Then
                    Mensagem = MensagemValue
                ElseIf Not MensagemLista Is Nothing Then
                    Mensagem = MensagemLista(Pos)
                Else
                    Mensagem = ""
                End If

            End Get
        End Property

        Public ReadOnly Property QuantidadeMensagens() As Integer
            Get
                QuantidadeMensagens = QuantidadeMensagensValue
            End Get
        End Property

#End Region

    End Class

End Namespace

#End Region
