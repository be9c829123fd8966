Imports System.Runtime.InteropServices

''' <summary>
''' OM 28480 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoListaPrecoReferencia
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoListaPrecoReferencia
    Inherits _AprovacaoListaPrecoReferencia

    '.: Construtor :.
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The SQL text goes to LoadFromSql as given, and exceptions are rethrown with their original
    ''' stack trace.
    ''' </summary>
    Public Sub loadDefaultView(sql As String)

        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
