''' <summary>
''' Holds a set of process numbers plus a sort key, a value and a purchase order number in one
''' object that is exposed to COM through the ComClass attribute. Each property only reads or writes
''' its own backing field, with no validation, so a caller can set any combination. Integer and
''' Double fields start at zero and the string at Nothing until assigned. The implicit public
''' parameterless constructor is what lets COM clients create the object.
''' </summary>
<ComClass()>
Public Class DadosProcessoAprovarSi

    Private _processoPrincipal As Integer
    Private _processoVinculado As Integer
    ''' <summary>
    ''' The Novo pair is stored separately from ProcessoPrincipal and ProcessoVinculado; nothing
    ''' here copies, compares or links the two pairs.
    ''' </summary>
    Private _novoProcessoPrincipal As Integer
    Private _novoProcessoVinculado As Integer
    ''' <summary>
    ''' ChaveOrdenacao is the only reference-typed field, so it is the only one a reader may find as
    ''' Nothing.
    ''' </summary>
    Private _chaveOrdenacao As String
    Private _ValorProcesso As Double
    Private _ordemCompra As Integer

    Public Property ProcessoPrincipal As Integer
        Get
            Return _processoPrincipal
        End Get
        Set(value As Integer)
            _processoPrincipal = value
        End Set
    End Property

    Public Property ProcessoVinculado As Integer
        Get
            Return _processoVinculado
        End Get
        Set(value As Integer)
            _processoVinculado = value
        End Set
    End Property

    Public Property NovoProcessoPrincipal As Integer
        Get
            Return _novoProcessoPrincipal
        End Get
        Set(value As Integer)
            _novoProcessoPrincipal = value
        End Set
    End Property

    Public Property NovoProcessoVinculado As Integer
        Get
            Return _novoProcessoVinculado
        End Get
        Set(value As Integer)
            _novoProcessoVinculado = value
        End Set
    End Property

    Public Property ChaveOrdenacao As String
        Get
            Return _chaveOrdenacao
        End Get
        Set(value As String)
            _chaveOrdenacao = value
        End Set
    End Property

    Public Property ValorProcesso As Double
        Get
            Return _ValorProcesso
        End Get
        Set(value As Double)
            _ValorProcesso = value
        End Set
    End Property

    Public Property OrdemCompra As Integer
        Get
            Return _ordemCompra
        End Get
        Set(value As Integer)
            _ordemCompra = value
        End Set
    End Property

End Class
