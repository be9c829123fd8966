' Holds the list of IInfoParcela items and the UsuarioCadastro text behind IInfoCobranca for COM
' callers. The list starts empty and is shared with anyone who reads Parcelas.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas
<ComClass()>
Public Class DTOInfoCobranca
    Implements IInfoCobranca

    Private _parcelas As New List(Of IInfoParcela)
    Public Property Parcelas As List(Of IInfoParcela) Implements IInfoCobranca.Parcelas
        Get
            Return _parcelas
        End Get
        Set(value As List(Of IInfoParcela))
            _parcelas = value
        End Set
    End Property

    ''' <summary>
    ''' Appends to whichever list _parcelas holds at call time, so after Parcelas is replaced, items
    ''' go to the new list, and after setting it to Nothing the call throws.
    ''' </summary>
    Sub adicionarParcelasTranscao(item As IInfoParcela)
        _parcelas.Add(item)
    End Sub

    Private _usuarioCadastro As String
    Public Property UsuarioCadastro As String Implements IInfoCobranca.UsuarioCadastro
        Get
            Return _usuarioCadastro
        End Get
        Set(value As String)
            _usuarioCadastro = value
        End Set
    End Property

End Class
End Namespace
