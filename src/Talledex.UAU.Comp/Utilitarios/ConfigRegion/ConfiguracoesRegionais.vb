Imports System.Globalization



Namespace Utilitarios.ConfigRegion
''' <summary>
''' ComClass exposes the public members to COM callers. Each getter reads CurrentCulture of the
''' calling thread at call time, so nothing is cached.
''' </summary>
<ComClass()>
Public Class ConfiguracoesRegionais
    Implements IDisposable

    Public ReadOnly Property RegiaoSistemaKey As String
        Get
            Return CultureInfo.CurrentCulture.Name
        End Get
    End Property

    Public ReadOnly Property RegiaoSistemaNome As String
        Get
            Return CultureInfo.CurrentCulture.DisplayName
        End Get
    End Property

    Public ReadOnly Property FormatoData As String
        Get
            ' For pt-BR this is dd/MM/yyyy.
            Return CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Get
    End Property

    Public ReadOnly Property FormatoHorario As String
        Get
            Return CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
        End Get
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held; Dispose only sets the flag.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Este código adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
