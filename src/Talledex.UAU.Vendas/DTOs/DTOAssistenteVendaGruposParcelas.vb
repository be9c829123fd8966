' Holds an ordered list of installment-group objects, which the constructor creates empty so
' callers can add to it at once. AdicionarGrupoParcela appends one group, first rebuilding the
' list if the property was set to Nothing.
Namespace DTOs
<ComClass()>
Public Class DTOAssistenteVendaGruposParcelas
    Implements IDisposable

    Sub New()
        GruposParcelas = New List(Of DTOAssistenteVendaGrupoParcela)
    End Sub

    Private _GruposParcelas As List(Of DTOAssistenteVendaGrupoParcela)
    Public Property GruposParcelas() As List(Of DTOAssistenteVendaGrupoParcela)
        Get
            Return _GruposParcelas
        End Get
        Set(ByVal value As List(Of DTOAssistenteVendaGrupoParcela))
            _GruposParcelas = value
        End Set
    End Property

    Public Sub AdicionarGrupoParcela(grupo As DTOAssistenteVendaGrupoParcela)
        Try

            ' Guards against a caller having assigned Nothing to GruposParcelas; without it the
            ' Add below would throw.
            If IsNothing(GruposParcelas) Then GruposParcelas = New List(Of DTOAssistenteVendaGrupoParcela)
            GruposParcelas.Add(grupo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        ' Set even on repeat calls; nothing is released, so calling Dispose more than once has no
        ' further effect.
        Me.disposedValue = True
    End Sub

#Region "IDisposable Support"
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
#End Region

End Class
End Namespace
