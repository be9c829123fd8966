' Holds one depositary entry of a unit, keyed by NumeroPersonalizacao, with owner and depositary
' codes, the transfer percentage and type and whether tax is paid, plus a list of inconsistency
' messages gathered about it.
Namespace DTOs.ObjetosDeNegocio.Unidade
''' <summary>
''' Classe com as informações do depositário.
''' </summary>
Public Class Depositario
    Implements IDisposable

#Region "Dispose"

    Private disposed As Boolean = False

    ''' <summary>
    ''' Clears the messages only when disposing is True, and only that branch sets disposed, so a
    ''' False call still lets a later Dispose clear them.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If (disposed = False) Then
            If disposing Then
                If Not _inconsistencias Is Nothing Then
                    _inconsistencias.Clear()
                End If

                disposed = True
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    Public Sub New()
        _inconsistencias = New List(Of String)
    End Sub

    Private _inconsistencias As List(Of String)

    Public ReadOnly Property Inconsistencias() As List(Of String)
        Get
            Return Me._inconsistencias
        End Get
    End Property

    Public Property NumeroPersonalizacao As Integer

    Public Property CodigoProprietario As Integer

    Public Property CodigoDepositario As Integer

    Public Property PorcentagemRepasse As Double

    Public Property TipoRepasse As Byte

    Public Property RealizaPagImposto As Boolean

End Class
End Namespace
