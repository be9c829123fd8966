' Stores one client record as five private fields behind plain get/set properties, and ComClass
' exposes those properties to COM callers as the class interface. No member validates, converts or
' computes anything, so each value comes back exactly as it was set, and numbers that were never
' set read as zero. Calling Dispose only records that it was called.
Imports System.Runtime.InteropServices

Namespace DTOs
<ComClass()>
Public Class DTOAssistenteVendaCliente
    Implements IDisposable

    Private _codigoCliente As Integer
    ''' <summary>
    ''' The Short range is -32768 to 32767, so converting an Integer such as 40000 into EmitirBoleto
    ''' raises an OverflowException at the caller.
    ''' </summary>
    Private _emitirBoleto As Short 'int 16
    Private _percentualDoTitular As Double
    Private _tipoDoCliente As Byte
    Private _principal As Short 'int16

    Property CodigoCliente As Integer
        Get
            Return _codigoCliente
        End Get
        Set(ByVal value As Integer)
            _codigoCliente = value
        End Set
    End Property

    Property EmitirBoleto As Short
        Get
            Return _emitirBoleto
        End Get
        Set(ByVal value As Short)
            _emitirBoleto = value
        End Set
    End Property

    Property PercentualDoTitular As Double
        Get
            Return _percentualDoTitular
        End Get
        Set(ByVal value As Double)
            _percentualDoTitular = value
        End Set
    End Property
    ''' <summary>
    ''' The property is named TipoDeCliente but is backed by _tipoDoCliente. A Byte accepts only 0
    ''' to 255, so converting -1 or 256 into it overflows.
    ''' </summary>
    Property TipoDeCliente As Byte
        Get
            Return _tipoDoCliente
        End Get
        Set(ByVal value As Byte)
            _tipoDoCliente = value
        End Set
    End Property

    Property Principal As Short
        Get
            Return _principal
        End Get
        Set(ByVal value As Short)
            _principal = value
        End Set
    End Property
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' The disposing branch is empty, so nothing is released and the property values stay readable
    ''' after Dispose.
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
