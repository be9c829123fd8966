''' <summary>
''' Holds a lotação type's code, its description and the list of classifications valid for it.
''' </summary>
Public Class TipoLotacaoDto

    Sub New(codigo As String, descricao As String, classificaoValida As String())
        _codigo = codigo
        _descricao = descricao
        ' ToList copies the array into a new list, so later changes to the passed array do not
        ' reach ClassificacaoValida. A Nothing array throws ArgumentNullException.
        _classificaoValida = classificaoValida.ToList()
    End Sub

    Public Property Codigo As String
        Get
            Return _codigo
        End Get
        Set(value As String)
            _codigo = value
        End Set
    End Property
    Private _codigo As String

    Public Property Descricao As String
        Get
            Return _descricao
        End Get
        Set(value As String)
            _descricao = value
        End Set
    End Property
    Private _descricao As String

    Public Property ClassificacaoValida As List(Of String)
        Get
            Return _classificaoValida
        End Get
        Set(value As List(Of String))
            ' The setter stores the given list itself without copying it, so the caller and this
            ' object share that list.
            _classificaoValida = value
        End Set
    End Property
    Private _classificaoValida As List(Of String)
End Class
