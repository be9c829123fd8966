Namespace DTOs
''' <summary>
''' With no constructor declared, the compiler supplies the public parameterless one that COM
''' clients need to create instances.
''' </summary>
<ComClass()>
Public Class DTOAssistenteVendaComentario
    Implements IDisposable


    Private _Usuario As String
    Public Property Usuario() As String
        Get
            Return _Usuario
        End Get
        Set(ByVal value As String)
            _Usuario = value
        End Set
    End Property
    ''' <summary>
    ''' Data is DateTime.MinValue until set. Nothing here checks or converts its Kind.
    ''' </summary>
    Private _Data As DateTime
    Public Property Data() As DateTime
        Get
            Return _Data
        End Get
        Set(ByVal value As DateTime)
            _Data = value
        End Set
    End Property
    Private _Comentario As String
    Public Property Comentario() As String
        Get
            Return _Comentario
        End Get
        Set(ByVal value As String)
            _Comentario = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are held here, so Dispose only sets the flag. Repeated calls do nothing
        ' more.
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub

    ' Código adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
