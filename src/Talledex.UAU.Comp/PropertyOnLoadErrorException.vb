''' <summary>
''' Exception for a property that failed to load, with messages built from the property and class
''' names. The variant that takes an exception appends that exception's message, or uses only that
''' message when propertyName is empty.
''' </summary>
Public Class PropertyOnLoadErrorException
    Inherits Exception

    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub

    Sub New(ByVal propertyName As String, ByVal className As String)
        MyBase.New($"Falha ao carregar a propriedade {propertyName} da classe {className} ")
    End Sub

    Sub New(ByVal propertyName As String, ByVal className As String, ByVal ex As Exception)
        MyBase.New(IIf(Not String.IsNullOrEmpty(propertyName), $"Falha ao carregar a propriedade {propertyName} da classe {className} " & vbNewLine & ex.Message, ex.Message))
    End Sub

End Class
