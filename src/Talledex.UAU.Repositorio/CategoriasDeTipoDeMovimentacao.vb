Imports System.Runtime.InteropServices
''' <summary>
''' Public members form the COM interface; reordering them breaks early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CategoriasDeTipoDeMovimentacao
    Inherits _CategoriasDeTipoDeMovimentacao

    ''' <summary>
    ''' Consultar Categoria de Movimentação
    ''' </summary>
    ''' <param name="sql">Query SQL</param>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
