''' <summary>
''' Holds one configuration row per company and work: sale model, a number, Byte codes for
''' TipoCobranca_cgf, TipoCalculo_cgfi and GeraCorrecaoAutomatica_cgfi, and three String codes for
''' instalment types and frequency. ColumnNames supplies a column-name object that is cached per
''' instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' None of the fields is nullable, so under New() the numeric ones read 0 and the String ones
    ''' read Nothing, and no getter throws.
    ''' </summary>
    Protected _Empresa_cgfi As Short
    Protected _Obra_cgfi As String
    ''' <summary>
    ''' ModeloVenda_cgfi and NumPcb_cgfi are Integer, unlike Empresa_cgfi, which is Short, so they
    ''' cover a far wider range of numbers.
    ''' </summary>
    Protected _ModeloVenda_cgfi As Integer
    Protected _NumPcb_cgfi As Integer
    ''' <summary>
    ''' This field and its property keep the _cgf suffix, unlike every other member here; they must
    ''' be referred to by that exact name.
    ''' </summary>
    Protected _TipoCobranca_cgf As Byte
    Protected _TipoCalculo_cgfi As Byte
    ''' <summary>
    ''' TipoParcelaCorrecao_cgfi, Frequencia_cgfi and TipoParcelaResidual_cgfi are free Strings. The
    ''' class itself checks none of their values or lengths.
    ''' </summary>
    Protected _TipoParcelaCorrecao_cgfi As String
    Protected _Frequencia_cgfi As String
    Protected _TipoParcelaResidual_cgfi As String
    ''' <summary>
    ''' A Byte from 0 to 255. The class gives no meaning to any particular value.
    ''' </summary>
    Protected _GeraCorrecaoAutomatica_cgfi As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties in declaration order, so a subclass setter
    ''' override runs here and sees only the earlier properties already set.
    ''' </summary>
    Public Sub New(ByVal Empresa_cgfi As Short, ByVal Obra_cgfi As String, ByVal ModeloVenda_cgfi As Integer, ByVal NumPcb_cgfi As Integer, ByVal TipoCobranca_cgf As Byte, ByVal TipoCalculo_cgfi As Byte, ByVal TipoParcelaCorrecao_cgfi As String, ByVal Frequencia_cgfi As String, ByVal TipoParcelaResidual_cgfi As String, ByVal GeraCorrecaoAutomatica_cgfi As Byte)
        Me.Empresa_cgfi = Empresa_cgfi
        Me.Obra_cgfi = Obra_cgfi
        Me.ModeloVenda_cgfi = ModeloVenda_cgfi
        Me.NumPcb_cgfi = NumPcb_cgfi
        Me.TipoCobranca_cgf = TipoCobranca_cgf
        Me.TipoCalculo_cgfi = TipoCalculo_cgfi
        Me.TipoParcelaCorrecao_cgfi = TipoParcelaCorrecao_cgfi
        Me.Frequencia_cgfi = Frequencia_cgfi
        Me.TipoParcelaResidual_cgfi = TipoParcelaResidual_cgfi
        Me.GeraCorrecaoAutomatica_cgfi = GeraCorrecaoAutomatica_cgfi
    End Sub

    Public Overridable Property Empresa_cgfi() As Short
        Get
            Return _Empresa_cgfi
        End Get
        Set(ByVal value As Short)
            _Empresa_cgfi = value
        End Set
    End Property

    Public Overridable Property Obra_cgfi() As String
        Get
            Return _Obra_cgfi
        End Get
        Set(ByVal value As String)
            _Obra_cgfi = value
        End Set
    End Property

    Public Overridable Property ModeloVenda_cgfi() As Integer
        Get
            Return _ModeloVenda_cgfi
        End Get
        Set(ByVal value As Integer)
            _ModeloVenda_cgfi = value
        End Set
    End Property

    Public Overridable Property NumPcb_cgfi() As Integer
        Get
            Return _NumPcb_cgfi
        End Get
        Set(ByVal value As Integer)
            _NumPcb_cgfi = value
        End Set
    End Property

    ''' <summary>
    ''' The property name carries the same _cgf suffix as its field.
    ''' </summary>
    Public Overridable Property TipoCobranca_cgf() As Byte
        Get
            Return _TipoCobranca_cgf
        End Get
        Set(ByVal value As Byte)
            _TipoCobranca_cgf = value
        End Set
    End Property

    Public Overridable Property TipoCalculo_cgfi() As Byte
        Get
            Return _TipoCalculo_cgfi
        End Get
        Set(ByVal value As Byte)
            _TipoCalculo_cgfi = value
        End Set
    End Property

    Public Overridable Property TipoParcelaCorrecao_cgfi() As String
        Get
            Return _TipoParcelaCorrecao_cgfi
        End Get
        Set(ByVal value As String)
            _TipoParcelaCorrecao_cgfi = value
        End Set
    End Property

    Public Overridable Property Frequencia_cgfi() As String
        Get
            Return _Frequencia_cgfi
        End Get
        Set(ByVal value As String)
            _Frequencia_cgfi = value
        End Set
    End Property

    Public Overridable Property TipoParcelaResidual_cgfi() As String
        Get
            Return _TipoParcelaResidual_cgfi
        End Get
        Set(ByVal value As String)
            _TipoParcelaResidual_cgfi = value
        End Set
    End Property

    Public Overridable Property GeraCorrecaoAutomatica_cgfi() As Byte
        Get
            Return _GeraCorrecaoAutomatica_cgfi
        End Get
        Set(ByVal value As Byte)
            _GeraCorrecaoAutomatica_cgfi = value
        End Set
    End Property

    Private _columnNames As _ConfigGestaoFinImob.ConfigGestaoFinImobColumnNames
    Public Function ColumnNames() As _ConfigGestaoFinImob.ConfigGestaoFinImobColumnNames
        ' Creates the column-name object once per instance, on the first call, and returns it on
        ' every later call.
        If (_columnNames Is Nothing) Then
            _columnNames = New _ConfigGestaoFinImob.ConfigGestaoFinImobColumnNames
        End If
        Return _columnNames
    End Function

End Class
