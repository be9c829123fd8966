' Keeps two Short codes, a Double amount and registration details in private fields behind plain
' COM-visible properties. No member checks or combines the values, so each reaches consumers
' exactly as it was set. Numbers default to zero, strings default to Nothing, and DataDeCadastro
' defaults to Date.MinValue. Dispose only sets a flag.
Imports System.Runtime.InteropServices

Namespace DTOs
<ComClass()>
Public Class DTOAssistenteVendaSeguro
    Implements IDisposable

    ''' <summary>
    ''' Both Short codes accept -32768 to 32767, so converting 40000 into either one overflows at
    ''' the caller.
    ''' </summary>
    Private _TipoDeSeguro As Short 'int16
    Private _TipoDoValorDoSeguro As Short 'int16
    Private _ValorSeguro As Double
    Private _UsuarioDeCadastro As String
    Private _DataDeCadastro As Date
    Private _Cap As String
    Property TipoDeSeguro As Short
        Get
            Return _TipoDeSeguro
        End Get
        Set(ByVal value As Short)
            _TipoDeSeguro = value
        End Set
    End Property

    Property TipoDoValorDoSeguro As Short
        Get
            Return _TipoDoValorDoSeguro
        End Get
        Set(ByVal value As Short)
            _TipoDoValorDoSeguro = value
        End Set
    End Property

    Property ValorSeguro As Double
        Get
            Return _ValorSeguro
        End Get
        Set(ByVal value As Double)
            _ValorSeguro = value
        End Set
    End Property

    Property UsuarioDeCadastro As String
        Get
            Return _UsuarioDeCadastro
        End Get
        Set(ByVal value As String)
            _UsuarioDeCadastro = value
        End Set
    End Property

    ''' <summary>
    ''' DataDeCadastro is not filled with the current time automatically. It stays Date.MinValue
    ''' until a caller assigns it.
    ''' </summary>
    Property DataDeCadastro As Date
        Get
            Return _DataDeCadastro
        End Get
        Set(ByVal value As Date)
            _DataDeCadastro = value
        End Set
    End Property

    Property Cap As String
        Get
            Return _Cap
        End Get
        Set(ByVal value As String)
            _Cap = value
        End Set
    End Property
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' The disposing branch is empty. Nothing is freed, and the values stay readable after Dispose.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
            End If
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
End Namespace
