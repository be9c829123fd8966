' Holds the seven values of one ObraModContratoWebMensPes record in a mutable object on the DAL
' Info base class. Values come either from the full constructor or from property assignments after
' the empty one. All seven fields are plain non-nullable types, so an object made with the
' parameterless constructor reads back 0, Nothing or DateTime.MinValue rather than failing.
' ColumnNames supplies one cached column-names object per instance.
#Region " ObraModContratoWebMensPesInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraModContratoWebMensPesInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Nothing until ColumnNames builds it.
    ''' </summary>
    Private _columnNames As _ObraModContratoWebMensPes.ObraModContratoWebMensPesColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Writes each argument through its Overridable property, so a subclass setter sees the value
    ''' during construction. NumTexto_ocmp is Int16 here and is limited to -32768 to 32767, while
    ''' the sibling ObraModContratoWebMensProdInfo keeps its NumTexto_ocmp as Int32.
    ''' </summary>
    Public Sub New(ByVal Empresa_ocmp As Int16, ByVal Obra_ocmp As String, ByVal NumMcw_ocmp As Int32, ByVal TipoCli_ocmp As Byte, ByVal NumTexto_ocmp As Int16, ByVal UsrCad_ocmp As String, ByVal DataCad_ocmp As DateTime)
        Me.Empresa_ocmp = Empresa_ocmp
        Me.Obra_ocmp = Obra_ocmp
        Me.NumMcw_ocmp = NumMcw_ocmp
        Me.TipoCli_ocmp = TipoCli_ocmp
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
    ''' <summary>
    ''' TipoCli_ocmp is a Byte, so it accepts only 0 to 255, and a never-assigned field reads 0.
    ''' </summary>
    Private _TipoCli_ocmp As Byte
    Public Overridable Property TipoCli_ocmp() As Byte
        Get
            Return _TipoCli_ocmp
        End Get
        Set(ByVal Value As Byte)
            _TipoCli_ocmp = Value
        End Set
    End Property
    Private _NumTexto_ocmp As Int16
    Public Overridable Property NumTexto_ocmp() As Int16
        Get
            Return _NumTexto_ocmp
        End Get
        Set(ByVal Value As Int16)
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
    ''' Creates the object only on the first call and returns that same reference on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _ObraModContratoWebMensPes.ObraModContratoWebMensPesColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraModContratoWebMensPes.ObraModContratoWebMensPesColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
