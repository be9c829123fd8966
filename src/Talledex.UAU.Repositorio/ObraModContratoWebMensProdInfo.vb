' Holds the eight values of one ObraModContratoWebMensProd record in a mutable object on the DAL
' Info base class, filled either all at once by the full constructor or property by property after
' the empty one. It shares the _ocmp suffix and most members with ObraModContratoWebMensPesInfo.
' It differs in three ways: it adds NumProd_ocmp, has TipoDoc_ocmp in place of TipoCli_ocmp, and
' widens NumTexto_ocmp to Int32. ColumnNames lazily creates and caches its column-names object.
#Region " ObraModContratoWebMensProdInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraModContratoWebMensProdInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Nothing until the first ColumnNames call fills it.
    ''' </summary>
    Private _columnNames As _ObraModContratoWebMensProd.ObraModContratoWebMensProdColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each value passes through its Overridable setter. No field is Nullable, so every property is
    ''' readable right after either constructor; unset ones return 0, Nothing or DateTime.MinValue.
    ''' </summary>
    Public Sub New(ByVal Empresa_ocmp As Int16, ByVal Obra_ocmp As String, ByVal NumMcw_ocmp As Int32, ByVal NumProd_ocmp As Int32, ByVal TipoDoc_ocmp As Byte, ByVal NumTexto_ocmp As Int32, ByVal UsrCad_ocmp As String, ByVal DataCad_ocmp As DateTime)
        Me.Empresa_ocmp = Empresa_ocmp
        Me.Obra_ocmp = Obra_ocmp
        Me.NumMcw_ocmp = NumMcw_ocmp
        Me.NumProd_ocmp = NumProd_ocmp
        Me.TipoDoc_ocmp = TipoDoc_ocmp
        Me.NumTexto_ocmp = NumTexto_ocmp
        Me.UsrCad_ocmp = UsrCad_ocmp
        Me.DataCad_ocmp = DataCad_ocmp
    End Sub
#End Region

#Region " Propriedades "
    Private _Empresa_ocmp As Int16
    Public Overridable Property Empresa_ocmp() As Int16
        Get
            Return _Empresa_ocmp
        End Get
        Set(ByVal Value As Int16)
            _Empresa_ocmp = Value
        End Set
    End Property
    Private _Obra_ocmp As String
    Public Overridable Property Obra_ocmp() As String
        Get
            Return _Obra_ocmp
        End Get
        Set(ByVal Value As String)
            _Obra_ocmp = Value
        End Set
    End Property
    Private _NumMcw_ocmp As Int32
    Public Overridable Property NumMcw_ocmp() As Int32
        Get
            Return _NumMcw_ocmp
        End Get
        Set(ByVal Value As Int32)
            _NumMcw_ocmp = Value
        End Set
    End Property
    Private _NumProd_ocmp As Int32
    Public Overridable Property NumProd_ocmp() As Int32
        Get
            Return _NumProd_ocmp
        End Get
        Set(ByVal Value As Int32)
            _NumProd_ocmp = Value
        End Set
    End Property
    Private _TipoDoc_ocmp As Byte
    Public Overridable Property TipoDoc_ocmp() As Byte
        Get
            Return _TipoDoc_ocmp
        End Get
        Set(ByVal Value As Byte)
            _TipoDoc_ocmp = Value
        End Set
    End Property
    ''' <summary>
    ''' Int32 here, so a text number above 32767 fits. For example, 40000 is stored as given, while
    ''' the same value would overflow the Int16 NumTexto_ocmp of the Pes variant.
    ''' </summary>
    Private _NumTexto_ocmp As Int32
    Public Overridable Property NumTexto_ocmp() As Int32
        Get
            Return _NumTexto_ocmp
        End Get
        Set(ByVal Value As Int32)
            _NumTexto_ocmp = Value
        End Set
    End Property
    Private _UsrCad_ocmp As String
    Public Overridable Property UsrCad_ocmp() As String
        Get
            Return _UsrCad_ocmp
        End Get
        Set(ByVal Value As String)
            _UsrCad_ocmp = Value
        End Set
    End Property
    Private _DataCad_ocmp As DateTime
    Public Overridable Property DataCad_ocmp() As DateTime
        Get
            Return _DataCad_ocmp
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_ocmp = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Lazily created on first call and then reused for this instance.
    ''' </summary>
    Public Function ColumnNames() As _ObraModContratoWebMensProd.ObraModContratoWebMensProdColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraModContratoWebMensProd.ObraModContratoWebMensProdColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
