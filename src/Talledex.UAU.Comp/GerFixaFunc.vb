Imports System
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers

''' <summary>
''' Classe responsável pela manipulação da tabela FIXA_FUNC
''' </summary>
<ComClass()>
Public Class GerFixaFunc
    Implements IDisposable

#Region "Dispose"
    ''' <summary>
    ''' This flag only records that Dispose has run. The class holds no resources of its own, so the
    ''' disposing branch has nothing to release.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    '''<summary> Disposes of resources </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

#Region "Métodos"


    ''' <summary>
    ''' Cria o registro da Fixa Funcional
    ''' </summary>
    ''' <param name="infoFixaFunc">FixaFunc</param>
    Public Sub InserirFixaFunc(ByVal infoFixaFunc As FixaFuncInfo)

        Try

            ' Each call creates and disposes its own FixaFunc, so no repository state carries over
            ' between calls on the same GerFixaFunc.
            Using objFixaFunc As New FixaFunc()

                objFixaFunc.Insert(infoFixaFunc)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Altera o registro da Fixa Funcional
    ''' </summary>
    ''' <param name="infoFixaFunc">FixaFunc</param>
    Public Sub AlterarrFixaFunc(ByVal infoFixaFunc As FixaFuncInfo)

        Try

            Using objFixaFunc As New FixaFunc()
                objFixaFunc.Alter(infoFixaFunc)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Exclui Fixa Funcional
    ''' </summary>
    ''' <param name="infoFixaFunc">FixaFunc</param>
    Public Sub ExcluirFixaFunc(ByVal infoFixaFunc As FixaFuncInfo)

        Try

            Using objFixaFunc As New FixaFunc()
                objFixaFunc.Delete(infoFixaFunc)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Consulta Fixa Funcional pela chave primária
    ''' </summary>
    Public Function ConsultarFixaFuncPorChave(ByVal CodigoProvDesc As Integer, ByVal NumeroCapacitacaoRH As Integer) As FixaFunc

        Try
            ' This object is returned undisposed and is not in a Using block, so the caller owns
            ' it and must dispose it.
            Dim objFixaFunc As New FixaFunc
            objFixaFunc.LoadByPrimaryKey(CodigoProvDesc, NumeroCapacitacaoRH)
            Return objFixaFunc
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region



End Class
