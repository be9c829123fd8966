' Holds the parsed responses of the REINF web services: lists of event returns, event-totalizer
' returns, taxpayer-totalizer returns and consultation returns, plus one asynchronous batch-return
' object. Every holder is non-null when the instance is built. The lists come from the constructor
' and the batch object from its field initializer, so callers can Add to them straight away. The
' setters swap in whole new references, Nothing included. Disposing only flips a flag and leaves
' all held data alone.
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao.v2_1_2

Namespace EFDREINF.Comunicacao.RetornoWS
    Public Class RetornoEventosREINF
        Implements IDisposable

        Private _RetornoEventos As New List(Of RetornoTotalizadorContribuinte.Reinf)
        Private _RetornoTotalizadorContribuinte As List(Of RetornoTotalizadorContribuinte.Reinf)
        Private _RetornoTotalizadorEvento As List(Of RetornoTotalizadorEvento.Reinf)
        Private _RetornoEvt As List(Of RetornoEvento.Reinf)
        ''' <summary>
        ''' Created together with the instance, unlike the lists set in the constructor, so
        ''' RetornoLoteEventos stays non-null until a caller assigns something else.
        ''' </summary>
        Private _RetornoLoteEventos As New RetornoLoteEventosAssincrono.Reinf
        Private _RetornoEventoCons As List(Of RetornoEventoCons.Reinf)

        ''' <summary>
        ''' Gives each list property an empty list, so reading Count or calling Add works before any
        ''' response has been stored.
        ''' </summary>
        Public Sub New()
            _RetornoTotalizadorEvento = New List(Of RetornoTotalizadorEvento.Reinf)
            _RetornoEvt = New List(Of RetornoEvento.Reinf)
            _RetornoTotalizadorContribuinte = New List(Of RetornoTotalizadorContribuinte.Reinf)
            _RetornoEventoCons = New List(Of RetornoEventoCons.Reinf)

        End Sub

        Public Property RetornoTotalizadorContribuinte As List(Of RetornoTotalizadorContribuinte.Reinf)
            Get
                Return _RetornoTotalizadorContribuinte
            End Get
            Set(value As List(Of RetornoTotalizadorContribuinte.Reinf))
                _RetornoTotalizadorContribuinte = value
            End Set
        End Property

        Public Property RetornoTotalizadorEvento As List(Of RetornoTotalizadorEvento.Reinf)
            Get
                Return _RetornoTotalizadorEvento
            End Get
            Set(value As List(Of RetornoTotalizadorEvento.Reinf))
                _RetornoTotalizadorEvento = value
            End Set
        End Property

        Public Property RetornoEvt As List(Of RetornoEvento.Reinf)
            Get
                Return _RetornoEvt
            End Get
            Set(value As List(Of RetornoEvento.Reinf))
                _RetornoEvt = value
            End Set
        End Property

        Public Property RetornoLoteEventos As RetornoLoteEventosAssincrono.Reinf
            Get
                Return _RetornoLoteEventos
            End Get
            Set(value As RetornoLoteEventosAssincrono.Reinf)
                _RetornoLoteEventos = value
            End Set
        End Property

        Public Property RetornoEventoCons As List(Of RetornoEventoCons.Reinf)
            Get
                Return _RetornoEventoCons
            End Get
            Set(value As List(Of RetornoEventoCons.Reinf))
                _RetornoEventoCons = value
            End Set
        End Property

        ''' <summary>
        ''' Set to True by Dispose(Boolean) on every call and never reset.
        ''' </summary>
        Dim disposedValue As Boolean

        ''' <summary>
        ''' Releases nothing; the held lists and objects are left for the garbage collector whatever
        ''' the value of disposing.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)

            If Not disposedValue Then
            End If

            disposedValue = True

        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose

            Dispose(True)

        End Sub

    End Class
End Namespace
