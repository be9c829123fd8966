' Data contracts describing web service deployments (physical and virtual folder, version,
' application pool) and a collection of them, plus a parser that turns a slash-separated command
' line into an executor. The collection creates its list lazily on the first add, and clearing
' sets it back to Nothing; the getters treat Nothing as empty, giving no array and a count of 0.
' InterpretadorComandos selects the executor type from the line's second segment.
Imports System.Runtime.Serialization

<DataContract>
Public Class PortalUAU_WS
    Private diretorioFisico As String

    Private diretorioVirtual As String

    Private versaoWebService As String

    Private poolApp As String

    <DataMember>
    Public Property DirFisico() As String
        Get
            Return Me.diretorioFisico
        End Get
        Set(ByVal value As String)
            Me.diretorioFisico = value
        End Set
    End Property

    <DataMember>
    Public Property DirVirtual() As String
        Get
            Return Me.diretorioVirtual
        End Get
        Set(ByVal value As String)
            Me.diretorioVirtual = value
        End Set
    End Property

    <DataMember>
    Public Property VersaoWS() As String
        Get
            Return Me.versaoWebService
        End Get
        Set(ByVal value As String)
            Me.versaoWebService = value
        End Set
    End Property

    <DataMember>
    Public Property PoolApplicativo() As String
        Get
            Return Me.poolApp
        End Get
        Set(ByVal value As String)
            Me.poolApp = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Sub New(ByVal diretorioFisico As String, ByVal diretorioVirtual As String, ByVal versao As String, ByVal pool As String)
        Me.DirFisico = diretorioFisico
        Me.DirVirtual = diretorioVirtual
        Me.VersaoWS = versao
        Me.PoolApplicativo = pool
    End Sub

End Class

<DataContract>
Public Class ColecaoPortalUAU_WS
    Private uauwebWS As List(Of PortalUAU_WS)

    <DataMember>
    Public Property ListaWs() As List(Of PortalUAU_WS)
        Get
            Return Me.uauwebWS
        End Get
        Set(ByVal value As List(Of PortalUAU_WS))
            Me.uauwebWS = value
        End Set
    End Property

    Public Function ObterArrayPortalUauWs() As PortalUAU_WS()
        Try
            Dim ret As PortalUAU_WS() = Nothing

            If (Me.ListaWs IsNot Nothing) Then
                ret = Me.ListaWs.ToArray
            End If

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ObterQuantidadePortalUauWs() As Integer
        Try
            Dim ret As Integer = 0

            If (Me.ListaWs IsNot Nothing) Then
                ret = Me.ListaWs.Count
            End If

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Skips an item already present; PortalUAU_WS has no Equals override, so this catches only the
    ''' same instance, not a different object with equal values.
    ''' </summary>
    Public Sub AdicionarPortalUauWs(ByVal portal As PortalUAU_WS)
        Try
            If Me.ListaWs Is Nothing Then
                Me.ListaWs = New List(Of PortalUAU_WS)
            End If

            If Me.ListaWs.IndexOf(portal) < 0 Then
                Me.ListaWs.Add(portal)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Throws when the list was never created or was cleared.
    ''' </summary>
    Public Sub RemoverPortalUauWs(ByVal portal As PortalUAU_WS)
        Try
            Me.ListaWs.Remove(portal)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Drops the list rather than emptying it, so the next add starts a new one.
    ''' </summary>
    Public Sub LimparColecaoPortalUauWs()
        Try
            Me.ListaWs = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub New()

    End Sub

End Class

Public Class InterpretadorComandos
    ''' <summary>
    ''' Splits on "/" and uses the second segment, trimmed and uppercased, as the action; the full
    ''' original line goes to the chosen constructor. For "/RegComp/a.dll" the parts are "",
    ''' "RegComp" and "a.dll", so the action is REGCOMP. An unknown action throws with the whole
    ''' line in the message.
    ''' </summary>
    Public Shared Function CriarCmdExecutor(ByVal Parametros As String) As CmdExecutor
        Dim Comando() As String = Parametros.Split("/")

        ' A line with no "/" has only one part and is rejected.
        If Comando.GetUpperBound(0) <= 0 Then
            Throw New Exception("Comandos informados insuficientes.")
        End If

        Dim Acao As String = Comando(1).Trim.ToUpper

        Select Case Acao
            Case "REGCOMP"
                Return New CmdRegistrarComp(Parametros)
            Case "COPIARQ"
                Return New CmdCopiarArquivos(Parametros)
            Case "SETUPSP"
                Return New CmdExecutaSetupUAU(Parametros)
            Case Else
                Throw New Exception("O parâmentro de ação informado : '" & Acao & "' não foi encontrado ou é inválido." & vbNewLine &
                                    "Linha complea: " & Parametros)
        End Select
    End Function
End Class
