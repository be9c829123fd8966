''' <summary>
''' Holds one post-financing instalment setting per company, work and instalment type: two Byte
''' settings, Desconto_cgpos and ParticipaCalculo_cgpos. ColumnNames supplies a column-name object
''' that is cached per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobParcelasPosFinInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Empresa_cgpos, Obra_cgpos and TipoPar_cgpos together identify the row's company, work and
    ''' instalment type. Under New() they read 0, Nothing and Nothing.
    ''' </summary>
    Protected _Empresa_cgpos As Short
    Protected _Obra_cgpos As String
    Protected _TipoPar_cgpos As String
    ''' <summary>
    ''' Desconto_cgpos is a Byte holding 0 to 255 that reads 0 when never set; the class gives no
    ''' meaning to particular values.
    ''' </summary>
    Protected _Desconto_cgpos As Byte
    ''' <summary>
    ''' This field has no counterpart in ConfigGestaoFinImobParcelasPreFinInfo, which otherwise
    ''' mirrors this class with _cgpre names.
    ''' </summary>
    Protected _ParticipaCalculo_cgpos As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a subclass override of any setter runs during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_cgpos As Short, ByVal Obra_cgpos As String, ByVal TipoPar_cgpos As String, ByVal Desconto_cgpos As Byte, ByVal ParticipaCalculo_cgpos As Byte)
        Me.Empresa_cgpos = Empresa_cgpos
        Me.Obra_cgpos = Obra_cgpos
        Me.TipoPar_cgpos = TipoPar_cgpos
        Me.Desconto_cgpos = Desconto_cgpos
        Me.ParticipaCalculo_cgpos = ParticipaCalculo_cgpos
    End Sub

    Public Overridable Property Empresa_cgpos() As Short
        Get
            Return _Empresa_cgpos
        End Get
        Set(ByVal value As Short)
            _Empresa_cgpos = value
        End Set
    End Property

    Public Overridable Property Obra_cgpos() As String
        Get
            Return _Obra_cgpos
        End Get
        Set(ByVal value As String)
            _Obra_cgpos = value
        End Set
    End Property

    Public Overridable Property TipoPar_cgpos() As String
        Get
            Return _TipoPar_cgpos
        End Get
        Set(ByVal value As String)
            _TipoPar_cgpos = value
        End Set
    End Property

    Public Overridable Property Desconto_cgpos() As Byte
        Get
            Return _Desconto_cgpos
        End Get
        Set(ByVal value As Byte)
            _Desconto_cgpos = value
        End Set
    End Property

    Public Overridable Property ParticipaCalculo_cgpos() As Byte
        Get
            Return _ParticipaCalculo_cgpos
        End Get
        Set(ByVal value As Byte)
            _ParticipaCalculo_cgpos = value
        End Set
    End Property

    Private _columnNames As _ConfigGestaoFinImobParcelasPosFin.ConfigGestaoFinImobParcelasPosFinColumnNames
    Public Function ColumnNames() As _ConfigGestaoFinImobParcelasPosFin.ConfigGestaoFinImobParcelasPosFinColumnNames
        ' Creates the column-name object on the first call and returns the cached instance
        ' afterwards.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGestaoFinImobParcelasPosFin.ConfigGestaoFinImobParcelasPosFinColumnNames
        End If
        Return _columnNames
    End Function

End Class
