''' <summary>
''' Pairs an integer code with a description, both fixed by the constructor and exposed read-only.
''' ComClass makes the class visible to COM callers.
''' </summary>
<ComClass()> _
Public Class EnumeradorBase


    Private _codigo As Integer
    Private _descricao As String

    Public Sub New(ByVal codigo As Integer, ByVal descricao As String)
        _codigo = codigo
        _descricao = descricao
    End Sub

    Public ReadOnly Property Codigo() As Integer
        Get
            Return _codigo
        End Get        
    End Property

    Public ReadOnly Property Descricao() As String
        Get
            Return _descricao
        End Get
    End Property

End Class
