Imports System.Runtime.InteropServices

''' <summary>
''' OM 32172 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLPagamento
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLPagamento
    Inherits _ApuracaoIRPJCSLLPagamento

    '.: Construtor :.
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Passes sql unchanged to LoadFromSql, and any exception is rethrown with its original stack
    ''' trace.
    ''' </summary>
    Public Sub loadDefaultView(sql As String)

        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
