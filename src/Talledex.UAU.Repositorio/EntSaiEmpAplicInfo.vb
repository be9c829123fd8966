''' <summary>
''' Carries one row of entry and exit data, with twenty-nine values, as an object that COM clients
''' can also reach through an automatically generated dual interface. Eleven of the values sit in
''' private Nullable fields behind expanded properties, and the rest are plain auto-properties. The
''' full constructor fills every value through those properties. After the empty constructor, the
''' auto-properties return their type defaults, but the Nullable-backed ones have no value until
''' they are first assigned. ColumnNames lazily supplies a column-names object for the row.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EntSaiEmpAplicInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These eleven fields start without a value. The matching getters read .Value, so reading any
    ''' of them before a set throws InvalidOperationException instead of returning zero or the
    ''' default DateTime.
    ''' </summary>
    Private _Data_es As Nullable(Of DateTime)
    Private _Valor_es As Nullable(Of Double)
    Private _MesPL_es As Nullable(Of DateTime)
    Private _NumAplic_es As Nullable(Of Int32)
    Private _StatusAplic_es As Nullable(Of Byte)
    Private _NumSeq_es As Nullable(Of Int32)
    Private _Anexos_es As Nullable(Of Byte)
    Private _DataExtratoAud_es As Nullable(Of DateTime)
    Private _ClienteVenda_es As Nullable(Of Int32)
    Private _NumDev_es As Nullable(Of Int32)
    Private _NumApi_es As Nullable(Of Int16)

    ''' <summary>
    ''' Every parameter is a non-nullable type, so this constructor gives all eleven Nullable fields
    ''' a value, and every getter works afterwards.
    ''' </summary>
    Public Sub New (ByVal Empresa_es AS Int16,  _
        ByVal Banco_es AS Int16,  _
        ByVal Conta_es AS String,  _
        ByVal Num_es AS Int32,  _
        ByVal EntSai_es AS Byte,  _
        ByVal Obra_es AS String,  _
        ByVal Data_es AS DateTime,  _
        ByVal Usuario_es AS String,  _
        ByVal Valor_es AS Double,  _
        ByVal Natureza_es AS String,  _
        ByVal Cap_es AS String,  _
        ByVal MesPL_es AS DateTime,  _
        ByVal NumDoc_es AS String,  _
        ByVal Emissao_es AS String,  _
        ByVal HistLanc_es AS String,  _
        ByVal CategMovFin_es AS String,  _
        ByVal NumAplic_es AS Int32,  _
        ByVal StatusAplic_es AS Byte,  _
        ByVal NumSeq_es AS Int32,  _
        ByVal Anexos_es AS Byte,  _
        ByVal DataCad_es AS DateTime,  _
        ByVal LancManual_es AS Boolean,  _
        ByVal PossuiLink_es AS Boolean,  _
        ByVal DataExtratoAud_es AS DateTime,  _
        ByVal TipoControle_es AS Byte,  _
        ByVal ClienteVenda_es AS Int32,  _
        ByVal NumDev_es AS Int32,  _
        ByVal ObraFisc_es AS String,  _
        ByVal NumApi_es AS Int16)
        ' Goes through the property setters, not the fields, so an override in a derived class
        ' runs here too.
        Me.Empresa_es = Empresa_es
        Me.Banco_es = Banco_es
        Me.Conta_es = Conta_es
        Me.Num_es = Num_es
        Me.EntSai_es = EntSai_es
        Me.Obra_es = Obra_es
        Me.Data_es = Data_es
        Me.Usuario_es = Usuario_es
        Me.Valor_es = Valor_es
        Me.Natureza_es = Natureza_es
        Me.Cap_es = Cap_es
        Me.MesPL_es = MesPL_es
        Me.NumDoc_es = NumDoc_es
        Me.Emissao_es = Emissao_es
        Me.HistLanc_es = HistLanc_es
        Me.CategMovFin_es = CategMovFin_es
        Me.NumAplic_es = NumAplic_es
        Me.StatusAplic_es = StatusAplic_es
        Me.NumSeq_es = NumSeq_es
        Me.Anexos_es = Anexos_es
        Me.DataCad_es = DataCad_es
        Me.LancManual_es = LancManual_es
        Me.PossuiLink_es = PossuiLink_es
        Me.DataExtratoAud_es = DataExtratoAud_es
        Me.TipoControle_es = TipoControle_es
        Me.ClienteVenda_es = ClienteVenda_es
        Me.NumDev_es = NumDev_es
        Me.ObraFisc_es = ObraFisc_es
        Me.NumApi_es = NumApi_es
    End sub

    ''' <summary>
    ''' Unlike the full constructor, this leaves the Nullable-backed properties empty. For example,
    ''' New EntSaiEmpAplicInfo().Num_es returns 0, but reading .Valor_es on the same object throws
    ''' until Valor_es is assigned.
    ''' </summary>
    Public sub New ()
    End sub

    Public Overridable Property Empresa_es As Int16

    Public Overridable Property Banco_es As Int16

    Public Overridable Property Conta_es As String

    Public Overridable Property Num_es As Int32

    Public Overridable Property EntSai_es As Byte

    Public Overridable Property Obra_es As String

    Public Overridable Property Data_es As DateTime
        Get
            ' Throws InvalidOperationException while _Data_es has no value, which is the case only
            ' after the empty constructor and before the first set.
            Return _Data_es.Value
        End Get
        Set(ByVal value As DateTime)
            ' Each set wraps the value, so once assigned the field cannot become empty again
            ' through the property. Only code inside the class can reset the Private field.
            _Data_es = New Nullable(Of DateTime)(value)
        End Set
    End Property

    Public Overridable Property Usuario_es As String

    Public Overridable Property Valor_es As Double
        Get
            ' Zero is a real value here: after Valor_es = 0 the getter returns 0, which is
            ' different from the unset state that throws.
            Return _Valor_es.Value
        End Get
        Set(ByVal value As Double)
            _Valor_es = New Nullable(Of Double)(value)
        End Set
    End Property

    Public Overridable Property Natureza_es As String

    Public Overridable Property Cap_es As String

    Public Overridable Property MesPL_es As DateTime
        Get
            Return _MesPL_es.Value
        End Get
        Set(ByVal value As DateTime)
            _MesPL_es = New Nullable(Of DateTime)(value)
        End Set
    End Property

    Public Overridable Property NumDoc_es As String

    Public Overridable Property Emissao_es As String

    Public Overridable Property HistLanc_es As String

    Public Overridable Property CategMovFin_es As String

    Public Overridable Property NumAplic_es As Int32
        Get
            Return _NumAplic_es.Value
        End Get
        Set(ByVal value As Int32)
            _NumAplic_es = New Nullable(Of Int32)(value)
        End Set
    End Property

    ''' <summary>
    ''' Byte limits this value to 0 through 255. A larger integer passed in triggers an overflow at
    ''' the conversion before the setter runs.
    ''' </summary>
    Public Overridable Property StatusAplic_es As Byte
        Get
            Return _StatusAplic_es.Value
        End Get
        Set(ByVal value As Byte)
            _StatusAplic_es = New Nullable(Of Byte)(value)
        End Set
    End Property

    Public Overridable Property NumSeq_es As Int32
        Get
            Return _NumSeq_es.Value
        End Get
        Set(ByVal value As Int32)
            _NumSeq_es = New Nullable(Of Int32)(value)
        End Set
    End Property

    Public Overridable Property Anexos_es As Byte
        Get
            Return _Anexos_es.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_es = New Nullable(Of Byte)(value)
        End Set
    End Property

    ''' <summary>
    ''' A plain auto-property, so after the empty constructor it reads as the default DateTime
    ''' instead of throwing like Data_es or MesPL_es.
    ''' </summary>
    Public Overridable Property DataCad_es As DateTime

    Public Overridable Property LancManual_es As Boolean

    Public Overridable Property PossuiLink_es As Boolean

    Public Overridable Property DataExtratoAud_es As DateTime
        Get
            Return _DataExtratoAud_es.Value
        End Get
        Set(ByVal value As DateTime)
            _DataExtratoAud_es = New Nullable(Of DateTime)(value)
        End Set
    End Property

    Public Overridable Property TipoControle_es As Byte

    Public Overridable Property ClienteVenda_es As Int32
        Get
            Return _ClienteVenda_es.Value
        End Get
        Set(ByVal value As Int32)
            _ClienteVenda_es = New Nullable(Of Int32)(value)
        End Set
    End Property

    Public Overridable Property NumDev_es As Int32
        Get
            Return _NumDev_es.Value
        End Get
        Set(ByVal value As Int32)
            _NumDev_es = New Nullable(Of Int32)(value)
        End Set
    End Property

    Public Overridable Property ObraFisc_es As String

    ''' <summary>
    ''' Int16 limits this value to -32768 through 32767, and like the other Nullable-backed
    ''' properties it throws on read until it is set.
    ''' </summary>
    public Overridable Property NumApi_es As Int16
        Get
            Return _NumApi_es.Value
        End Get
        Set(ByVal value As Int16)
            _NumApi_es = New Nullable(Of Int16)(value)
        End Set
    End Property


    Public Function ColumnNames as _EntSaiEmpAplic.EntSaiEmpAplicColumnNames
        ' Kept per instance by VB's Static semantics. The object is created on the first call and
        ' the same reference comes back on later calls.
        Static nomesColunas As _EntSaiEmpAplic.EntSaiEmpAplicColumnNames
        If nomesColunas is Nothing then
            nomesColunas = new _EntSaiEmpAplic.EntSaiEmpAplicColumnNames
        End if

        return nomesColunas
    End Function

End Class
