' Collects receipt results: simplified receipts, request strings, audit-statement entries per
' installment, and two message buffers, one for installments received and one for installments not
' received. It also carries the key, number and date of the audit statement. Messages enter only
' through AdicionarMsgRecebidas and AdicionarMsgNaoRecebidas and leave only as one concatenated
' string from the read-only Msg properties. ComClass exposes the public members to COM clients.
Namespace DTOs.Recebimento

<ComClass()>
Public Class DTORecebimentoAssociativo


    Private _Recebimentos As List(Of DTORecebimentoSimplificado)
    Private _PedidoRecebimento As List(Of String)
    Private _ParcelasRecebidasExtrato As List(Of DTORecebimentoParcelaAuditoriaExtrato)
    Private _msgParcelasRecebidas As List(Of String)
    Private _msgParcelasNaoRecebidas As List(Of String)
    ''' <summary>
    ''' The constructor does not touch these three fields: the key stays Nothing, the number 0 and
    ''' the date Date.MinValue until a caller sets them.
    ''' </summary>
    Private _chaveExtratoAuditoria As String
    Private _NumeroExtratoAuditoria As Integer
    Private _dataAuditoria As Date

    ''' <summary>
    ''' The three public lists are created through their setters, and the two message lists directly
    ''' because they have no setter. Both message lists must exist before the Adicionar methods for
    ''' messages run.
    ''' </summary>
    Public Sub New()
        Me.Recebimentos = New List(Of DTORecebimentoSimplificado)
        PedidoRecebimento = New List(Of String)
        ParcelasRecebidasExtrato = New List(Of DTORecebimentoParcelaAuditoriaExtrato)
        _msgParcelasRecebidas = New List(Of String)
        _msgParcelasNaoRecebidas = New List(Of String)
    End Sub
    Public Property Recebimentos As List(Of DTORecebimentoSimplificado)
        Get
            Return _Recebimentos
        End Get
        Set(ByVal value As List(Of DTORecebimentoSimplificado))
            _Recebimentos = value
        End Set
    End Property

    Public Property PedidoRecebimento As List(Of String)
        Get
            Return _PedidoRecebimento
        End Get
        Set(ByVal value As List(Of String))
            _PedidoRecebimento = value
        End Set
    End Property
    Public Property ParcelasRecebidasExtrato As List(Of DTORecebimentoParcelaAuditoriaExtrato)
        Get
            Return _ParcelasRecebidasExtrato
        End Get
        Set(ByVal value As List(Of DTORecebimentoParcelaAuditoriaExtrato))
            _ParcelasRecebidasExtrato = value
        End Set
    End Property
    ''' <summary>
    ''' Joins the received-installment messages in insertion order with no separator, e.g. "Parcela
    ''' 1 ok." and "Parcela 2 ok." give "Parcela 1 ok.Parcela 2 ok."; callers wanting separate lines
    ''' must put the break inside each message.
    ''' </summary>
    Public ReadOnly Property MsgParcelasRecebidas As String
        Get

            ' Recreates the list if it is Nothing, so the getter returns String.Empty instead of
            ' throwing.
            If _msgParcelasRecebidas Is Nothing Then
                _msgParcelasRecebidas = New List(Of String)
            End If

            If _msgParcelasRecebidas.Count > 0 Then
                Dim listaDeMensagem As String = String.Empty

                For Each mensagem As String In _msgParcelasRecebidas
                    listaDeMensagem = listaDeMensagem & mensagem
                Next

                Return listaDeMensagem

            End If

            Return String.Empty

        End Get
    End Property

    ''' <summary>
    ''' Same concatenation as MsgParcelasRecebidas, applied to the not-received buffer; an empty
    ''' buffer gives String.Empty.
    ''' </summary>
    Public ReadOnly Property MsgParcelasNaoRecebidas As String
        Get

            If _msgParcelasNaoRecebidas Is Nothing Then
                _msgParcelasNaoRecebidas = New List(Of String)
            End If

            If _msgParcelasNaoRecebidas.Count > 0 Then
                Dim listaDeMensagem As String = String.Empty

                For Each mensagem As String In _msgParcelasNaoRecebidas
                    listaDeMensagem = listaDeMensagem & mensagem
                Next

                Return listaDeMensagem

            End If

            Return String.Empty

        End Get
    End Property

    Public Property ChaveExtratoAuditoria As String
        Get
            Return _chaveExtratoAuditoria
        End Get
        Set(ByVal value As String)
            _chaveExtratoAuditoria = value
        End Set
    End Property
    Public Property NumeroExtratoAuditoria As Integer
        Get
            Return _NumeroExtratoAuditoria
        End Get
        Set(ByVal value As Integer)
            _NumeroExtratoAuditoria = value
        End Set
    End Property
    Public Property DataAuditoria As Date
        Get
            Return _dataAuditoria
        End Get
        Set(ByVal value As Date)
            _dataAuditoria = value
        End Set
    End Property

    ''' <summary>
    ''' Recreates Recebimentos when a caller has set it to Nothing, then appends; duplicates and
    ''' Nothing items are added as given.
    ''' </summary>
    Public Sub AdicionarRecebimento(ByVal recebimento As DTORecebimentoSimplificado)

        If (IsNothing(Recebimentos)) Then
            Recebimentos = New List(Of DTORecebimentoSimplificado)
        End If

        Recebimentos.Add(recebimento)

    End Sub
    ''' <summary>
    ''' Appends to the buffer created in the constructor with no Nothing check; each message is
    ''' later joined to the previous one by MsgParcelasRecebidas.
    ''' </summary>
    Public Sub AdicionarMsgRecebidas(ByVal msg As String)
        _msgParcelasRecebidas.Add(msg)
    End Sub
    Public Sub AdicionarMsgNaoRecebidas(ByVal msg As String)
        _msgParcelasNaoRecebidas.Add(msg)
    End Sub

End Class
End Namespace
