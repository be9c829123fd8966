Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.UAUADODB

Namespace UAU.DAL
    ''' <summary>
    ''' A partir do framework .NET foi adicionado a suporte a transaction class
    ''' , no .NET já existe uma classe de transação(CLASS) dentro do namespace System.Transaction 
    ''' com o nome TransactionScope, porem como a classe ainda está presa ao conceito COM.
    ''' Achamos melhor utiliza-lo como base para o nosso gerenciamento de transação,
    ''' pois o .NET traz de boa prática.
    ''' Esta clase cria uma fabrica de Transações para APP VB6 e Outras tecnologias COM,
    ''' a finalidade é usar uma unica classe para a stateless Transaction
    ''' isto é, a classe não contem valor.
    ''' Para Sistemas Delphi é necessario instancia-lá no modo Single para Threading,
    ''' Para o componente Manager IMPLEMENTOU O SUPORTE PARA TREADING.
    ''' </summary>
    ''' <remarks></remarks>
    <ComClass()> _
    Public Class TransactionMgrFactoryCOM

        ''' <summary>
        ''' This factory holds no state. CreateTransactionMgr and ThreadTransactionMgr both delegate
        ''' to the same shared call, so they behave identically.
        ''' </summary>
        Public Function CreateTransactionMgr() As TransactionMgr
            Return TransactionMgr.ThreadTransactionMgr()
        End Function

        ''' <summary>
        ''' Nome não tão adequado porem mantido por questão porque o trhead
        ''' pode chamar uma thread que nao está sendo usado Exemplo: Win.Forms
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ThreadTransactionMgr() As TransactionMgr
            Return TransactionMgr.ThreadTransactionMgr()
        End Function

        ''' <summary>
        ''' Fecha as Threads onde algum Transação foi aberta .
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ThreadTransactionMgrReset()
            ' The reset goes through a shared member, so it applies no matter which factory
            ' instance calls it.
            TransactionMgr.ThreadTransactionMgrReset()
        End Sub
        ''' <summary>
        ''' Reflete o nível de isolação que está sendo utiilizado dentro da transaction.
        ''' </summary>
        ''' <value></value>
        ''' <returns>O nível de isolação pode conter um do seguinte dado do tipo IsolationLevelEnum: 
        ''' ReadUncommitted, = 256
        ''' ReadCommitted, = 4096
        ''' RepeatableRead, = 65536
        ''' Serializable = 1048576
        ''' Unspecified = -1
        ''' </returns>
        ''' <remarks></remarks>
        Public Property IsolationLevel() As IsolationLevelEnum
            Get
                ' IsolationLevel is shared on TransactionMgr. Setting it through any factory
                ' instance changes it for every instance.
                Return TransactionMgr.IsolationLevel
            End Get
            Set(ByVal value As IsolationLevelEnum)
                TransactionMgr.IsolationLevel = value
            End Set
        End Property
    End Class
End Namespace
