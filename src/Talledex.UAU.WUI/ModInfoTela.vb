Imports Talledex.UAU.WUI.Eventos

Public Module ModInfoTela
    Private _tela As String = ""

    ''' <summary>
    ''' Unlike InfoTela.Tela, a blank value is stored here. Only non-blank values raise the action
    ''' event.
    ''' </summary>
    Property Tela As String
        Get
            Return _tela
        End Get
        Set(value As String)
            _tela = value

            ' Chama a função para executar as ações no HTML somente se o valor informado de tela não estiver em branco
            If _tela.Trim <> "" Then
                _EventosAcoesValue.onExecutarAcao("")
            End If
        End Set
    End Property

    Public Property EventosAcoesValue As New WUIEventos()
End Module
