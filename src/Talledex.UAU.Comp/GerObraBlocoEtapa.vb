Imports Talledex.UAU.Repositorio

''' <summary>
''' Exposed to COM, so its public members can be called from COM clients. Dispose releases nothing,
''' because the class holds no resources.
''' </summary>
<ComClass()> _
Public Class GerObraBlocoEtapa
    Implements System.IDisposable

    Private disposedValue As Boolean 'Faz a detecção de chamadas redundantes ao dispose 

    ' IMPORTANTE: Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.  
    'This code added by Visual Basic to correctly implement the disposable pattern.  
    Public Sub New()
        MyBase.New()
        disposedValue = False
    End Sub

    Public Function ConsultarObraBlocoEtapaPorChave(ByVal shEmpresa As Short, ByVal strObra As String, _
                                                    ByVal intNumBlocoEtapa As Integer) As ObraBlocoEtapa
        Try
            Using objObraBlocoEtapa As New ObraBlocoEtapa
                ' The repository takes the key as company, block/stage number, then project, which
                ' is not the order of this method's parameters.
                objObraBlocoEtapa.LoadByPrimaryKey(shEmpresa, intNumBlocoEtapa, strObra)
                Return objObraBlocoEtapa
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeated Dispose calls do nothing after the first one.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " Classe descartável "
    ' Esse código foi adicionado por Visual Basic para corretamente implementar o padrão descartável.  
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código.  Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
