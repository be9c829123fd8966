' Holds a short-term and a long-term value as unvalidated strings. ComClass exposes the class and
' both properties to COM callers.
Imports System.Runtime.InteropServices
<ComClass()>
Public Class ValoresPrazoCessaoDireito

#Region "Declarações"
    Private _valorCurtoPrazo As String
    Private _valorLongoPrazo As String


#End Region


#Region "Propriedades"
    ''' <summary>
    ''' Stored and returned exactly as given, so any parsing or formatting is left to the caller.
    ''' </summary>
    Public Property ValorCurtoPrazo As String
        Get
            Return _valorCurtoPrazo
        End Get
        Set(value As String)
            _valorCurtoPrazo = value
        End Set
    End Property

    Public Property ValorLongoPrazo As String
        Get
            Return _valorLongoPrazo
        End Get
        Set(value As String)
            _valorLongoPrazo = value
        End Set
    End Property

#End Region

End Class
