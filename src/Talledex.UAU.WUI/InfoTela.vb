Imports System.Runtime.InteropServices
Imports Talledex.UAU.WUI.Eventos

''' <summary>
''' ComClass exposes this class and its properties to COM clients.
''' </summary>
<ComClass()> _
Public Class InfoTela
    Public Property EventosAcoesValue As New WUIEventos()

    Private VersaoAtualModuloValue As String
    Property VersaoAtualModulo As String
        Get
            Return VersaoAtualModuloValue
        End Get
        Set(value As String)
            VersaoAtualModuloValue = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Boolean but exposed as String. The getter returns "True" or "False", and the
    ''' setter throws InvalidCastException for text CBool cannot convert.
    ''' </summary>
    Private _ExistemVersoesMaisnovas As Boolean
    ' Usado para disparar a mensagem para o cliente que indica se existem novas versões de Deploy
    Property ExistemVersoesMaisnovas As String
        Get
            Return CStr(_ExistemVersoesMaisnovas)
        End Get
        Set(value As String)
            _ExistemVersoesMaisnovas = CBool(value)
        End Set
    End Property

    Property MostrandoApenasNovidadesCriticas As Boolean ' Informado para o controlador, pois as novidades criticas são diferentes do total de novidades
    Property NomeModulo As String
    Property NomeMDI As String
    Property NumeroModulo As Short
    Property BuscarTodasNovidadesDaVersaoPrincipal As Boolean

    Private _tela As String

    ''' <summary>
    ''' A blank value is ignored and the previous screen is kept. Every non-blank assignment raises
    ''' the action event, even when the value is unchanged.
    ''' </summary>
    Property Tela As String
        Get
            Return _tela
        End Get
        Set(value As String)
            ' Chama a função para executar as ações no HTML somente se o valor informado de tela não estiver em branco
            If value IsNot Nothing AndAlso value.Trim <> "" Then
                _tela = value
                _EventosAcoesValue.onExecutarAcao("")
            End If
        End Set
    End Property
End Class
