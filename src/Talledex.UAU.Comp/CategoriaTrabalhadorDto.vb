''' <summary>
''' Groups a category code with four lists of accepted values: classification, lotação type,
''' inscription type and cooperative indicator. The constructor turns each incoming array into its
''' own List. Every property then hands out or replaces that list directly, so nothing else is
''' derived or checked here.
''' </summary>
Public Class CategoriaTrabalhadorDto

    Private _codigo As String
    Private _classificaoValida As List(Of String)
    Private _tipoLotacaoValida As List(Of String)
    Private _tipoInscricaoValida As List(Of String)
    Private _indCooperativaValida As List(Of String)


    Public Sub New(ByVal codigo As String, ByVal classificacaoValida As String(),
                   ByVal tipoLotacaoValida As String(), ByVal tipoInscricaoValida As String(),
                   ByVal indCooperativaValida As String())

        Me._codigo = codigo
        ' ToList builds a new list from each array, so later edits to the caller's arrays do not
        ' reach this object. A Nothing array makes ToList throw ArgumentNullException.
        Me._classificaoValida = classificacaoValida.ToList
        Me._tipoLotacaoValida = tipoLotacaoValida.ToList
        Me._tipoInscricaoValida = tipoInscricaoValida.ToList
        Me._indCooperativaValida = indCooperativaValida.ToList
    End Sub

    Public Property Codigo As String
        Get
            Return _codigo
        End Get
        Set(ByVal value As String)
            _codigo = value
        End Set
    End Property

    Public Property ClassificaoValida As List(Of String)
        Get
            ' The stored list itself is returned, so a caller that adds or removes entries changes
            ' this object's state.
            Return _classificaoValida
        End Get
        Set(ByVal value As List(Of String))
            _classificaoValida = value
        End Set
    End Property

    Public Property TipoLotacaoValida As List(Of String)
        Get
            Return _tipoLotacaoValida
        End Get
        Set(ByVal value As List(Of String))
            _tipoLotacaoValida = value
        End Set
    End Property

    Public Property tipoInscricaoValida As List(Of String)
        Get
            Return _tipoInscricaoValida
        End Get
        Set(ByVal value As List(Of String))
            _tipoInscricaoValida = value
        End Set
    End Property

    Public Property indCooperativaValida As List(Of String)
        Get
            Return _indCooperativaValida
        End Get
        Set(ByVal value As List(Of String))
            _indCooperativaValida = value
        End Set
    End Property

End Class
