''' <summary>
''' Represents one record of nine values that COM clients can reach through a dual interface. Seven
''' values are auto-properties. DataEntrega_ent and DataCad_ent are backed by Nullable fields, so
''' each must be assigned before it can be read. ColumnNames lazily supplies a cached column-names
''' object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EntregaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Both date fields start without a value. Their getters read .Value and throw
    ''' InvalidOperationException until a setter or the full constructor fills them.
    ''' </summary>
    Private _DataEntrega_ent As Nullable(Of DateTime)
    Private _DataCad_ent As Nullable(Of DateTime)

    ''' <summary>
    ''' Because every argument is non-nullable, both date fields hold values after this constructor,
    ''' and no getter throws.
    ''' </summary>
    Public Sub New (ByVal Empresa_ent AS Int16,  _
        ByVal NumCot_ent AS Int32,  _
        ByVal CondPag_ent AS Byte,  _
        ByVal CodForn_ent AS Int32,  _
        ByVal Num_ent AS Int32,  _
        ByVal TipoComent_ent AS Byte,  _
        ByVal DataEntrega_ent AS DateTime,  _
        ByVal UsrCad_ent AS String,  _
        ByVal DataCad_ent AS DateTime)
        Me.Empresa_ent = Empresa_ent
        Me.NumCot_ent = NumCot_ent
        Me.CondPag_ent = CondPag_ent
        Me.CodForn_ent = CodForn_ent
        Me.Num_ent = Num_ent
        Me.TipoComent_ent = TipoComent_ent
        Me.DataEntrega_ent = DataEntrega_ent
        Me.UsrCad_ent = UsrCad_ent
        Me.DataCad_ent = DataCad_ent
    End sub

    Public sub New ()
    End sub

    ''' <summary>
    ''' Int16 holds -32768 through 32767, and the Byte values further down hold 0 through 255.
    ''' </summary>
    Public Overridable Property Empresa_ent As Int16

    Public Overridable Property NumCot_ent As Int32

    Public Overridable Property CondPag_ent As Byte

    Public Overridable Property CodForn_ent As Int32

    Public Overridable Property Num_ent As Int32

    Public Overridable Property TipoComent_ent As Byte

    Public Overridable Property DataEntrega_ent As DateTime
        Get
            ' For example, after New EntregaInfo(), reading DataEntrega_ent throws. After
            ' DataEntrega_ent is assigned, the getter returns that same DateTime.
            Return _DataEntrega_ent.Value
        End Get
        Set(ByVal value As DateTime)
            _DataEntrega_ent = New Nullable(Of DateTime)(value)
        End Set
    End Property

    Public Overridable Property UsrCad_ent As String

    public Overridable Property DataCad_ent As DateTime
        Get
            Return _DataCad_ent.Value
        End Get
        Set(ByVal value As DateTime)
            _DataCad_ent = New Nullable(Of DateTime)(value)
        End Set
    End Property


    Public Function ColumnNames as _Entrega.EntregaColumnNames
        ' A Static local in an instance method lives for each object, so the column-names object
        ' is created once per instance.
        Static nomesColunas As _Entrega.EntregaColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _Entrega.EntregaColumnNames
        End if

        return nomesColunas
    End Function

End Class
