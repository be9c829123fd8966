' Holds one sale's history for XML serialization: an optional signature date, an optional new sale
' number and an in-memory list of inconsistency messages. XmlSerializer reads each matching
' Specified property, so a nullable value is written only when it has a value, and the list is
' never written. Dispose clears the list once.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace ObjetosDeNegocio.Venda

    Public Class HistoricoDaVenda
        Implements IDisposable

        Private disposed As Boolean = False
        Private _inconsistencias As List(Of String)

#Region " IDisposable Support "

        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' The list is cleared and the flag is set only when disposing is True, so a call with
        ''' False leaves the object undisposed.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    If Me._inconsistencias IsNot Nothing Then
                        Me._inconsistencias.Clear()
                    End If

                    Me.disposed = True
                End If
            End If
        End Sub

#End Region

        Sub New()
            MyBase.New()
            _inconsistencias = New List(Of String)
        End Sub

        ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        ''' <summary>
        ''' DataType "date" writes only the calendar date, dropping any time part.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataAssinatura As Date?

        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumNovaVenda As Integer?

        <XmlIgnore>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                ' This is always False, so XmlSerializer never emits the Inconsistencias list.
                Return False
            End Get
        End Property

        <XmlIgnore>
        Public ReadOnly Property DataAssinaturaSpecified As Boolean
            Get
                Return DataAssinatura.HasValue
            End Get
        End Property

        <XmlIgnore>
        Public ReadOnly Property NumNovaVendaSpecified As Boolean
            Get
                Return NumNovaVenda.HasValue
            End Get
        End Property

    End Class


End Namespace
