Imports Talledex.UAU.Repositorio
''' <summary>
''' Benefícios:
''' - Interação com demais IDEs executar no modo de layout, componentes COM, APIs e VBA
''' - Conformidade com padrão COM nativo
''' </summary>
<ComClass()>
Public Class DTOCampanhaDesconto : Implements IDisposable
    Private _listaCampanha As New List(Of DTOConfiguracaoCampanha)

    ''' <summary>
    ''' Indexes outside the checked range return Nothing instead of raising an error, so callers
    ''' must test the result.
    ''' </summary>
    Public Function RetornaItemLista(ByVal index As Integer) As DTOConfiguracaoCampanha
        Try
            If index >= 0 AndAlso index < Me._listaCampanha.Count Then
                Return Me._listaCampanha(index)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Nothing and duplicate entries are accepted as given.
    ''' </summary>
    Public Sub AddCampanha(ByVal campanha As DTOConfiguracaoCampanha)
        Try
            Me._listaCampanha.Add(campanha)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function RetornarTotalLista() As Integer
        Try
            Return Me._listaCampanha.Count
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' An out-of-range index is ignored silently, with no error raised.
    ''' </summary>
    Public Sub RemoverItemLista(ByVal index As Integer)
        Try
            If index >= 0 AndAlso index < Me._listaCampanha.Count Then
                Me._listaCampanha.RemoveAt(index)
            End If
        Catch ex As Exception
            Throw ex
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
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
