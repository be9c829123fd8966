Option Explicit On
Option Strict On
Imports System
Imports System.Collections.Generic

Namespace DTOs

''' <summary>
''' ComClass exposes the public members to COM callers.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class ListaParcelas
    Implements IDisposable

#Region "Ambiente exclusivo para implementacao do padrão dispose IDisposable + ClassInterface = 32"

    'Para testar chamadas redundantes
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        ' There is nothing to release. The flag only makes a second call a no-op.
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
    Public Property Parcelas As List(Of Parcela)
#End Region

#Region "Construtores"
    ''' <summary>
    ''' The list starts empty here, so Parcelas is not Nothing until a caller assigns it.
    ''' </summary>
    Public Sub New()
        'Inicializando
        Parcelas = New List(Of Parcela)
    End Sub
#End Region


End Class

End Namespace
