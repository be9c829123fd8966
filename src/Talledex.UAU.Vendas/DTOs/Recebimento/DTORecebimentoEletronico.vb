' Holds the bank, file name, deposit grouping, return-table name and two lists, receipts and
' request strings, for an electronic receipt. The constructor creates both lists, and
' AdicionarRecebimento appends, recreating the list if it was set to Nothing.
' ExisteRecebimentoNaLista reports whether anything was added. Clone is hidden from COM and
' returns a shallow copy.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp

Namespace DTOs.Recebimento

<ComClass()>
Public Class DTORecebimentoEletronico

    Private _Banco As String
    Private _NomeDoArquivo As String
    ''' <summary>
    ''' Not set in the constructor, so it holds the enum's zero value until assigned.
    ''' </summary>
    Private _AgrupamentoDeposito As Constantes.AgrupamentoDeposito
    Private _NomeTabelaRetornoCobranca As String
    Private _Recebimentos As List(Of DTOAssistenteRecebimento)
    Private _PedidoRecebimento As List(Of String)

    Public Sub New()
        Recebimentos = New List(Of DTOAssistenteRecebimento)
        PedidoRecebimento = New List(Of String)
    End Sub

    Public Property Banco As String
        Get
            Return _Banco
        End Get
        Set(ByVal value As String)
            _Banco = value
        End Set
    End Property

    Public Property NomeDoArquivo As String
        Get
            Return _NomeDoArquivo
        End Get
        Set(ByVal value As String)
            _NomeDoArquivo = value
        End Set
    End Property

    Public Property AgrupamentoDeposito As Constantes.AgrupamentoDeposito
        Get
            Return _AgrupamentoDeposito
        End Get
        Set(ByVal value As Constantes.AgrupamentoDeposito)
            _AgrupamentoDeposito = value
        End Set
    End Property

    Public Property NomeTabelaRetornoCobranca As String
        Get
            Return _NomeTabelaRetornoCobranca
        End Get
        Set(ByVal value As String)
            _NomeTabelaRetornoCobranca = value
        End Set
    End Property

    Public Property Recebimentos As List(Of DTOAssistenteRecebimento)
        Get
            Return _Recebimentos
        End Get
        Set(ByVal value As List(Of DTOAssistenteRecebimento))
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

    Public Sub AdicionarRecebimento(ByVal recebimento As DTOAssistenteRecebimento)

        If (IsNothing(Recebimentos)) Then
            Recebimentos = New List(Of DTOAssistenteRecebimento)
        End If

        Recebimentos.Add(recebimento)

    End Sub

    ''' <summary>
    ''' Reads Count with no Nothing check, so it throws if Recebimentos was set to Nothing;
    ''' AdicionarRecebimento is the only member that recovers from that case.
    ''' </summary>
    Public Function ExisteRecebimentoNaLista() As Boolean

        Return Recebimentos.Count > 0

    End Function

    ''' <summary>
    ''' MemberwiseClone copies references, so the clone shares the Recebimentos and
    ''' PedidoRecebimento lists with the original. A receipt added through either object is seen by
    ''' both, while replacing a list or a string on one leaves the other unchanged.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property Clone As DTORecebimentoEletronico
        Get
            Return DirectCast(Me.MemberwiseClone, DTORecebimentoEletronico)
        End Get
    End Property

End Class
End Namespace
