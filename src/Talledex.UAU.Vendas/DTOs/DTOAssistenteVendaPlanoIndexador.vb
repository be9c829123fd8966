' Stores a group number, a text index name and a date as COM-visible properties, with no
' validation at all. When Data is never set it holds Date.MinValue, the default for the Date type.
' A consumer cannot tell that value apart from a minimum date stored on purpose.
Imports System.Runtime.InteropServices

Namespace DTOs
<ComClass()>
Public Class DTOAssistenteVendaPlanoIndexador
    Implements IDisposable

    Private _Grupo As Integer
    Private _IndiceReajuste As String
    Private _Data As Date

    Property Grupo As Integer
        Get
            Return _Grupo
        End Get
        Set(ByVal value As Integer)
            _Grupo = value
        End Set
    End Property

    Property IndiceReajuste As String
        Get
            Return _IndiceReajuste
        End Get
        Set(ByVal value As String)
            _IndiceReajuste = value
        End Set
    End Property

    ''' <summary>
    ''' The Date value is kept whole, including its time part and its Kind, and nothing truncates it
    ''' to a calendar day.
    ''' </summary>
    Property Data As Date
        Get
            Return _Data
        End Get
        Set(ByVal value As Date)
            _Data = value
        End Set
    End Property
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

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
