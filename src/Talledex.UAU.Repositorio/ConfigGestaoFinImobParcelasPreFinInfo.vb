''' <summary>
''' Holds one pre-financing instalment setting per company, work and instalment type, with a Byte
''' Desconto_cgpre value, and ColumnNames supplies a column-name object that is cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobParcelasPreFinInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Built like ConfigGestaoFinImobParcelasPosFinInfo but with _cgpre names and no
    ''' ParticipaCalculo field, so code copying between the two must map names and leave that field
    ''' out.
    ''' </summary>
    Protected _Empresa_cgpre As Short
    Protected _Obra_cgpre As String
    Protected _TipoPar_cgpre As String
    ''' <summary>
    ''' A Byte from 0 to 255 that reads 0 when never set.
    ''' </summary>
    Protected _Desconto_cgpre As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a subclass setter override runs during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_cgpre As Short, ByVal Obra_cgpre As String, ByVal TipoPar_cgpre As String, ByVal Desconto_cgpre As Byte)
        Me.Empresa_cgpre = Empresa_cgpre
        Me.Obra_cgpre = Obra_cgpre
        Me.TipoPar_cgpre = TipoPar_cgpre
        Me.Desconto_cgpre = Desconto_cgpre
    End Sub

    Public Overridable Property Empresa_cgpre() As Short
        Get
            Return _Empresa_cgpre
        End Get
        Set(ByVal value As Short)
            _Empresa_cgpre = value
        End Set
    End Property

    Public Overridable Property Obra_cgpre() As String
        Get
            Return _Obra_cgpre
        End Get
        Set(ByVal value As String)
            _Obra_cgpre = value
        End Set
    End Property

    Public Overridable Property TipoPar_cgpre() As String
        Get
            Return _TipoPar_cgpre
        End Get
        Set(ByVal value As String)
            _TipoPar_cgpre = value
        End Set
    End Property

    Public Overridable Property Desconto_cgpre() As Byte
        Get
            Return _Desconto_cgpre
        End Get
        Set(ByVal value As Byte)
            _Desconto_cgpre = value
        End Set
    End Property

    Private _columnNames As _ConfigGestaoFinImobParcelasPreFin.ConfigGestaoFinImobParcelasPreFinColumnNames
    Public Function ColumnNames() As _ConfigGestaoFinImobParcelasPreFin.ConfigGestaoFinImobParcelasPreFinColumnNames
        ' The column-name object is created on the first call and reused on later calls to this
        ' instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGestaoFinImobParcelasPreFin.ConfigGestaoFinImobParcelasPreFinColumnNames
        End If
        Return _columnNames
    End Function

End Class
