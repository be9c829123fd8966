Option Explicit On
Option Strict On
Imports System
Imports Microsoft.VisualBasic

Namespace DTOs

''' <summary>
''' One installment of a sale, exposed to COM.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class Parcela
    Implements IDisposable

#Region "Ambiente exclusivo para implementacao do padrão dispose IDisposable + ClassInterface = 32"

    'Para testar chamadas redundantes
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        ' Nothing is released. The flag only makes repeated Dispose calls do nothing.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' Código adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing as Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Propriedades"
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property NumeroVenda As Integer
    Public Property Numero As Integer
    Public Property NumeroGeral As Integer
    Public Property Tipo As String
    ''' <summary>
    ''' Unset Date properties hold Date.MinValue, so callers must tell that apart from a real date.
    ''' </summary>
    Public Property DataRecebimento As Date
    Public Property DataVenda As Date
    Public Property DataMinimaRecebimento As Date
    Public Property NumeroHistorico As Integer

#End Region

#Region "Construtores"
    Public Sub New()
    End Sub
#End Region


End Class

End Namespace
