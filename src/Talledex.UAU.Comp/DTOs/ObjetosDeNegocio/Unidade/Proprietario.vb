' Describes one owner of a unit: owner code, ownership percentage, securitization and revenue
' flags, plus a list of inconsistency messages that Dispose empties.
Namespace DTOs.ObjetosDeNegocio.Unidade

    Public Class Proprietario
        Implements IDisposable

        Private disposed As Boolean = False
        Private _inconsistencias As New List(Of String)

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only Dispose(True) clears the messages and sets disposed; later calls do nothing, and a
        ''' False call leaves state untouched, so a following Dispose() still clears.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposed Then
                If (disposing) Then
                    If _inconsistencias IsNot Nothing Then _inconsistencias.Clear()
                    disposed = True
                End If
            End If
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns the list itself, not a copy, so callers add messages directly and see it emptied
        ''' after Dispose.
        ''' </summary>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        Public Property NumeroPersonalizacao As Integer
        Public Property CodigoProprietario As Integer
        Public Property PorcentagemImovel As Double
        Public Property ParticipaSecuritizacao As Boolean
        Public Property ParticipaCalcReceitas As Boolean
        Public Property ContratoSecuritizacao As Integer
        Public Property RatearBoleto As Boolean
        Public Property DeclararReceitaNaEmpresa As Integer

    End Class

End Namespace
