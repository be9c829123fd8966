' Holds the key of a single installment: its type, its number within its group and its general
' number. Each property only stores and returns its value, with no validation. The ComClass
' attribute exposes the class to COM, which relies on the implicit parameterless constructor.
Option Strict On
Imports System.Runtime.InteropServices

<ComClass()>
Public Class DTOChaveParcelaVenda
    Implements IDisposable

    Private _listChaveParcela As New List(Of DTOChaveParcelaVenda)

    ''' <summary>
    ''' Left as Nothing until set, because no constructor assigns it.
    ''' </summary>
    Private _tipoParcela As String
    ''' <summary>
    ''' Tipo de Parcela sendo ele de Entrada ou Normal
    ''' </summary>
    Public Property TipoParcela() As String
        Get
            Return _tipoParcela
        End Get
        Set(ByVal value As String)
            _tipoParcela = value
        End Set
    End Property

    Private _numeroParcela As Integer
    ''' <summary>
    ''' Número da Parcela do Grupo Parcela
    ''' </summary>
    Public Property NumeroParcela() As Integer
        Get
            Return _numeroParcela
        End Get
        Set(ByVal value As Integer)
            _numeroParcela = value
        End Set
    End Property

    Private _numeroGeralParcela As Integer
    ''' <summary>
    ''' Número Geral Parcela
    ''' </summary>
    Public Property NumeroGeralParcela() As Integer
        Get
            Return _numeroGeralParcela
        End Get
        Set(ByVal value As Integer)
            _numeroGeralParcela = value
        End Set
    End Property


#Region " IDisposable Support "

    ''' <summary>
    ''' Does nothing beyond GC.SuppressFinalize, so wrapping an instance in a Using block leaves
    ''' every property value intact.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
