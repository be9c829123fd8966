' Describes one exception by its message, description, source and type. An optional link to the
' Detail of its inner exception lets a caller walk the chain through InnerException. Outside the
' assembly it is read-only, because the constructor and SetInnerException are Friend.
Namespace SoapExceptionWrapper
Public Class Detail

    Private _message As String
    Private _description As String
    Private _innerException As Detail
    Private _source As String
    Private _ExceptionType As EnumExceptionType

    Friend Sub New(ByVal messageText As String, ByVal descriptionText As String, ByVal sourceText As String, ByVal exceptionttype As EnumExceptionType)
        _message = messageText
        _description = descriptionText
        _source = sourceText
        _ExceptionType = exceptionttype
    End Sub

    Public ReadOnly Property Message() As String
        Get
            Return _message
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return _description
        End Get
    End Property

    Public ReadOnly Property Source() As String
        Get
            Return _source
        End Get
    End Property

    Public ReadOnly Property ExceptionType() As EnumExceptionType
        Get
            Return _ExceptionType
        End Get
    End Property

    Public ReadOnly Property InnerException() As Detail
        Get
            Return _innerException
        End Get
    End Property

    ''' <summary>
    ''' Links the chain after construction. Until this is called, InnerException returns Nothing.
    ''' </summary>
    Friend Sub SetInnerException(ByVal innerException As Detail)
        _innerException = innerException
    End Sub

End Class
End Namespace
