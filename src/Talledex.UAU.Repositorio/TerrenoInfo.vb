' Holds one record's values as a property bag. Each Overridable property reads and writes its own
' private backing field, and the long constructor fills every field through those properties, in
' parameter order. Fields behave in three ways before they are assigned. String fields read
' Nothing. The plain Double, DateTime and Byte fields read their type default. The Nullable-backed
' Integer, Double, DateTime and Byte fields throw on read. No property in this class validates,
' converts or updates another; values are stored exactly as given. ColumnNames stands apart from
' the data and lazily caches one _Terreno.TerrenoColumnNames object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' The AutoDual attribute makes every public member of this class part of a COM interface, in
''' declaration order. Adding, removing or reordering members changes that interface for COM callers
''' bound to it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TerrenoInfo
    Inherits Info


    ''' <summary>
    ''' This constructor leaves every Nullable backing field without a value. Reading a property
    ''' backed by one, such as NumBrr_Terr or DataAlt_Terr, throws InvalidOperationException until
    ''' that property has been assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each assignment goes through an Overridable property. A subclass override of a setter
    ''' therefore runs here, before the subclass constructor body. After this call every Nullable
    ''' field holds a value, so no getter throws.
    ''' </summary>
    Public Sub New(ByVal Codigo_Terr As String, ByVal Descricao_Terr As String, ByVal NumBrr_Terr As Integer, ByVal NumLogr_Terr As Integer, ByVal NumEnd_Terr As String, ByVal ReferEnd_Terr As String, ByVal Zona_Terr As String, ByVal CoefZona_Terr As Double, ByVal Area_Terr As Double, ByVal Anexos_Terr As Byte,ByVal UsrCad_Terr As String,ByVal DataCad_Terr As DateTime,ByVal UsrAlt_Terr As String,ByVal DataAlt_Terr As DateTime,ByVal Observacao_Terr As String,ByVal AreaUtil_Terr As Double,ByVal CodCateg_Terr As String,ByVal UnidArea_Terr As String,ByVal UnidLote_Terr As String,ByVal AreaAPP_Terr As Double,ByVal AreaSaldo_Terr As Double,ByVal AreaLote_Terr As Double,ByVal ValorLote_Terr As Double,ByVal InfraEstrutura_Terr As String,ByVal QtdeHabitante_Terr As Double,ByVal RendaPerCapta_Terr As Double,ByVal TipoArea_Terr As Byte,ByVal OrigemCad_Terr As Byte,ByVal ValorVGV_Terr As Double,ByVal CodPesCorretor_Terr As Integer,ByVal QtdeLote_Terr As Integer,ByVal StatusArea_Terr As Byte,ByVal Numvtwf_Terr As Integer,ByVal CodOrigem_Terr As String,ByVal Ender_Terr As String,ByVal Setor_Terr As String,ByVal Cidade_Terr As String,ByVal Uf_Terr As String,ByVal Cep_Terr As String)
        ' Assignment follows the parameter list. The order matters only to a subclass whose
        ' overridden setter reads other properties: a setter run here sees later properties still
        ' unset, and reading a later Nullable-backed one would throw. String arguments are stored
        ' as passed, so Nothing stays Nothing.
        Me.Codigo_Terr = Codigo_Terr
        Me.Descricao_Terr = Descricao_Terr
        ' The Integer argument becomes a Nullable that holds a value, even when the caller passes
        ' 0 or Nothing, which VB turns into 0. This constructor therefore cannot leave
        ' NumBrr_Terr, NumLogr_Terr or any other Nullable integer unset.
        Me.NumBrr_Terr = NumBrr_Terr
        Me.NumLogr_Terr = NumLogr_Terr
        Me.NumEnd_Terr = NumEnd_Terr
        Me.ReferEnd_Terr = ReferEnd_Terr
        Me.Zona_Terr = Zona_Terr
        Me.CoefZona_Terr = CoefZona_Terr
        ' Area_Terr is a plain Double, so skipping this line would only leave it at 0.0; it would
        ' not make the getter throw.
        Me.Area_Terr = Area_Terr
        Me.Anexos_Terr = Anexos_Terr
        Me.UsrCad_Terr = UsrCad_Terr
        ' DataCad_Terr and DataAlt_Terr accept any DateTime independently. Nothing here requires
        ' DataAlt_Terr to be later than DataCad_Terr.
        Me.DataCad_Terr = DataCad_Terr
        Me.UsrAlt_Terr = UsrAlt_Terr
        ' A caller passing Nothing for this DateTime argument stores DateTime.MinValue as an
        ' assigned value, so DataAlt_Terr then returns MinValue rather than throwing.
        Me.DataAlt_Terr = DataAlt_Terr
        Me.Observacao_Terr = Observacao_Terr
        Me.AreaUtil_Terr = AreaUtil_Terr
        Me.CodCateg_Terr = CodCateg_Terr
        Me.UnidArea_Terr = UnidArea_Terr
        Me.UnidLote_Terr = UnidLote_Terr
        Me.AreaAPP_Terr = AreaAPP_Terr
        Me.AreaSaldo_Terr = AreaSaldo_Terr
        Me.AreaLote_Terr = AreaLote_Terr
        Me.ValorLote_Terr = ValorLote_Terr
        Me.InfraEstrutura_Terr = InfraEstrutura_Terr
        Me.QtdeHabitante_Terr = QtdeHabitante_Terr
        Me.RendaPerCapta_Terr = RendaPerCapta_Terr
        ' Of the four Byte values, only Anexos_Terr, assigned above, is Nullable-backed.
        ' TipoArea_Terr, OrigemCad_Terr and StatusArea_Terr would read 0 even if these lines were
        ' absent.
        Me.TipoArea_Terr = TipoArea_Terr
        Me.OrigemCad_Terr = OrigemCad_Terr
        Me.ValorVGV_Terr = ValorVGV_Terr
        Me.CodPesCorretor_Terr = CodPesCorretor_Terr
        Me.QtdeLote_Terr = QtdeLote_Terr
        Me.StatusArea_Terr = StatusArea_Terr
        Me.Numvtwf_Terr = Numvtwf_Terr
        Me.CodOrigem_Terr = CodOrigem_Terr
        ' Ender_Terr, Setor_Terr, Cidade_Terr, Uf_Terr and Cep_Terr are stored as separate
        ' strings, independent of NumEnd_Terr and ReferEnd_Terr. Nothing here builds or splits a
        ' combined address.
        Me.Ender_Terr = Ender_Terr
        Me.Setor_Terr = Setor_Terr
        Me.Cidade_Terr = Cidade_Terr
        Me.Uf_Terr = Uf_Terr
        Me.Cep_Terr = Cep_Terr
    End Sub

    Private _Codigo_Terr As String
    ''' <summary>
    ''' Like every String property in this class, this returns Nothing until assigned. It accepts
    ''' Nothing, empty or text of any length without trimming.
    ''' </summary>
    Public Overridable Property Codigo_Terr() As String
        Get
            Return _Codigo_Terr
        End Get
        Set(ByVal Value As String)
            _Codigo_Terr = Value
        End Set
    End Property

    Private _Descricao_Terr As String
    Public Overridable Property Descricao_Terr() As String
        Get
            Return _Descricao_Terr
        End Get
        Set(ByVal Value As String)
            _Descricao_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable but the property is a plain Integer. The getter reads .Value, so an
    ''' unassigned value raises InvalidOperationException instead of returning 0.
    ''' </summary>
    Private _NumBrr_Terr As Nullable(Of Integer)
    Public Overridable Property NumBrr_Terr() As Integer
        Get
            Return _NumBrr_Terr.Value
        End Get
        Set(ByVal Value As Integer)
            ' Assigning wraps the Integer in a Nullable that has a value. The setter takes only
            ' Integer and the field is Private, so once set the value cannot return to unassigned
            ' through this class. For example, after NumBrr_Terr = 5 on a parameterless instance,
            ' NumBrr_Terr reads 5 while NumLogr_Terr still throws.
            _NumBrr_Terr = Value
        End Set
    End Property

    Private _NumLogr_Terr As Nullable(Of Integer)
    Public Overridable Property NumLogr_Terr() As Integer
        Get
            ' This uses the same .Value read as NumBrr_Terr, so it throws
            ' InvalidOperationException until NumLogr_Terr has been assigned at least once.
            Return _NumLogr_Terr.Value
        End Get
        Set(ByVal Value As Integer)
            _NumLogr_Terr = Value
        End Set
    End Property

    Private _NumEnd_Terr As String
    Public Overridable Property NumEnd_Terr() As String
        Get
            Return _NumEnd_Terr
        End Get
        Set(ByVal Value As String)
            _NumEnd_Terr = Value
        End Set
    End Property

    Private _ReferEnd_Terr As String
    Public Overridable Property ReferEnd_Terr() As String
        Get
            Return _ReferEnd_Terr
        End Get
        Set(ByVal Value As String)
            _ReferEnd_Terr = Value
        End Set
    End Property

    Private _Zona_Terr As String
    Public Overridable Property Zona_Terr() As String
        Get
            Return _Zona_Terr
        End Get
        Set(ByVal Value As String)
            _Zona_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' This uses the same pattern as NumBrr_Terr: if never assigned, the getter throws rather than
    ''' returning 0.0.
    ''' </summary>
    Private _CoefZona_Terr As Nullable(Of Double)
    Public Overridable Property CoefZona_Terr() As Double
        Get
            Return _CoefZona_Terr.Value
        End Get
        Set(ByVal Value As Double)
            ' Any Double is accepted, including negatives, NaN and infinities. A stored NaN still
            ' counts as assigned, so the getter returns NaN instead of throwing.
            _CoefZona_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a plain Double, so after the parameterless constructor it reads 0.0 instead of
    ''' throwing, unlike AreaUtil_Terr and the other Nullable areas.
    ''' </summary>
    Private _Area_Terr As Double
    Public Overridable Property Area_Terr() As Double
        Get
            Return _Area_Terr
        End Get
        Set(ByVal Value As Double)
            _Area_Terr = Value
        End Set
    End Property

    Private _Anexos_Terr As Nullable(Of Byte)
    Public Overridable Property Anexos_Terr() As Byte
        Get
            ' Anexos_Terr is the only Byte property backed by a Nullable. It throws when unset,
            ' while the other three Byte properties read 0.
            Return _Anexos_Terr.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Terr = Value
        End Set
    End Property

    Private _UsrCad_Terr As String
    Public Overridable Property UsrCad_Terr() As String
        Get
            ' UsrCad_Terr and UsrAlt_Terr are independent strings. Setting either one leaves
            ' DataCad_Terr and DataAlt_Terr unchanged.
            Return _UsrCad_Terr
        End Get
        Set(ByVal Value As String)
            _UsrCad_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a plain DateTime, so if never assigned it reads as DateTime.MinValue. DataAlt_Terr
    ''' below throws instead.
    ''' </summary>
    Private _DataCad_Terr As DateTime
    Public Overridable Property DataCad_Terr() As DateTime
        Get
            Return _DataCad_Terr
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Terr = Value
        End Set
    End Property

    Private _UsrAlt_Terr As String
    Public Overridable Property UsrAlt_Terr() As String
        Get
            Return _UsrAlt_Terr
        End Get
        Set(ByVal Value As String)
            _UsrAlt_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable: if it is never set, reading DataAlt_Terr throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _DataAlt_Terr As Nullable(Of DateTime)
    Public Overridable Property DataAlt_Terr() As DateTime
        Get
            Return _DataAlt_Terr.Value
        End Get
        Set(ByVal Value As DateTime)
            ' The DateTime is stored with its Kind as passed. No conversion to UTC or local time
            ' happens on set or get.
            _DataAlt_Terr = Value
        End Set
    End Property

    Private _Observacao_Terr As String
    Public Overridable Property Observacao_Terr() As String
        Get
            Return _Observacao_Terr
        End Get
        Set(ByVal Value As String)
            _Observacao_Terr = Value
        End Set
    End Property

    Private _AreaUtil_Terr As Nullable(Of Double)
    Public Overridable Property AreaUtil_Terr() As Double
        Get
            ' AreaUtil_Terr, AreaAPP_Terr, AreaSaldo_Terr and AreaLote_Terr are separate Nullable
            ' doubles. None is computed from Area_Terr or from the others, so each must be
            ' assigned before it is read.
            Return _AreaUtil_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _AreaUtil_Terr = Value
        End Set
    End Property

    Private _CodCateg_Terr As String
    Public Overridable Property CodCateg_Terr() As String
        Get
            Return _CodCateg_Terr
        End Get
        Set(ByVal Value As String)
            _CodCateg_Terr = Value
        End Set
    End Property

    Private _UnidArea_Terr As String
    Public Overridable Property UnidArea_Terr() As String
        Get
            Return _UnidArea_Terr
        End Get
        Set(ByVal Value As String)
            _UnidArea_Terr = Value
        End Set
    End Property

    Private _UnidLote_Terr As String
    Public Overridable Property UnidLote_Terr() As String
        Get
            Return _UnidLote_Terr
        End Get
        Set(ByVal Value As String)
            _UnidLote_Terr = Value
        End Set
    End Property

    Private _AreaAPP_Terr As Nullable(Of Double)
    Public Overridable Property AreaAPP_Terr() As Double
        Get
            Return _AreaAPP_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _AreaAPP_Terr = Value
        End Set
    End Property

    Private _AreaSaldo_Terr As Nullable(Of Double)
    Public Overridable Property AreaSaldo_Terr() As Double
        Get
            Return _AreaSaldo_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _AreaSaldo_Terr = Value
        End Set
    End Property

    Private _AreaLote_Terr As Nullable(Of Double)
    Public Overridable Property AreaLote_Terr() As Double
        Get
            Return _AreaLote_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _AreaLote_Terr = Value
        End Set
    End Property

    Private _ValorLote_Terr As Nullable(Of Double)
    Public Overridable Property ValorLote_Terr() As Double
        Get
            ' This throws until assigned, like the other Nullable doubles. The value is not
            ' derived from AreaLote_Terr or QtdeLote_Terr.
            Return _ValorLote_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _ValorLote_Terr = Value
        End Set
    End Property

    Private _InfraEstrutura_Terr As String
    Public Overridable Property InfraEstrutura_Terr() As String
        Get
            Return _InfraEstrutura_Terr
        End Get
        Set(ByVal Value As String)
            _InfraEstrutura_Terr = Value
        End Set
    End Property

    Private _QtdeHabitante_Terr As Nullable(Of Double)
    Public Overridable Property QtdeHabitante_Terr() As Double
        Get
            ' The count is held as a Double, so a fractional value such as 2.5 is stored and
            ' returned without rounding.
            Return _QtdeHabitante_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _QtdeHabitante_Terr = Value
        End Set
    End Property

    Private _RendaPerCapta_Terr As Nullable(Of Double)
    Public Overridable Property RendaPerCapta_Terr() As Double
        Get
            Return _RendaPerCapta_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _RendaPerCapta_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' TipoArea_Terr, OrigemCad_Terr and StatusArea_Terr are plain Bytes. If never set they read 0,
    ''' and the type limits them to 0–255.
    ''' </summary>
    Private _TipoArea_Terr As Byte
    Public Overridable Property TipoArea_Terr() As Byte
        Get
            Return _TipoArea_Terr
        End Get
        Set(ByVal Value As Byte)
            _TipoArea_Terr = Value
        End Set
    End Property

    Private _OrigemCad_Terr As Byte
    Public Overridable Property OrigemCad_Terr() As Byte
        Get
            Return _OrigemCad_Terr
        End Get
        Set(ByVal Value As Byte)
            _OrigemCad_Terr = Value
        End Set
    End Property

    Private _ValorVGV_Terr As Nullable(Of Double)
    Public Overridable Property ValorVGV_Terr() As Double
        Get
            ' This throws until assigned. As a binary Double it keeps sums inexactly, so assigning
            ' 0.1 + 0.2 reads back 0.30000000000000004 rather than 0.3.
            Return _ValorVGV_Terr.Value
        End Get
        Set(ByVal Value As Double)
            _ValorVGV_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable, so this getter throws if the value was never assigned. An unset value
    ''' does not read as 0.
    ''' </summary>
    Private _CodPesCorretor_Terr As Nullable(Of Integer)
    Public Overridable Property CodPesCorretor_Terr() As Integer
        Get
            Return _CodPesCorretor_Terr.Value
        End Get
        Set(ByVal Value As Integer)
            _CodPesCorretor_Terr = Value
        End Set
    End Property

    Private _QtdeLote_Terr As Nullable(Of Integer)
    Public Overridable Property QtdeLote_Terr() As Integer
        Get
            ' This is an Integer that throws until assigned. Nothing compares it with
            ' AreaLote_Terr or keeps it non-negative, so -3 is stored as given.
            Return _QtdeLote_Terr.Value
        End Get
        Set(ByVal Value As Integer)
            _QtdeLote_Terr = Value
        End Set
    End Property

    Private _StatusArea_Terr As Byte
    Public Overridable Property StatusArea_Terr() As Byte
        Get
            Return _StatusArea_Terr
        End Get
        Set(ByVal Value As Byte)
            _StatusArea_Terr = Value
        End Set
    End Property

    Private _Numvtwf_Terr As Nullable(Of Integer)
    Public Overridable Property Numvtwf_Terr() As Integer
        Get
            ' This follows the same throw-until-assigned rule as the other Nullable integers, with
            ' no range check on set.
            Return _Numvtwf_Terr.Value
        End Get
        Set(ByVal Value As Integer)
            _Numvtwf_Terr = Value
        End Set
    End Property

    Private _CodOrigem_Terr As String
    Public Overridable Property CodOrigem_Terr() As String
        Get
            Return _CodOrigem_Terr
        End Get
        Set(ByVal Value As String)
            _CodOrigem_Terr = Value
        End Set
    End Property

    Private _Ender_Terr As String
    Public Overridable Property Ender_Terr() As String
        Get
            Return _Ender_Terr
        End Get
        Set(ByVal Value As String)
            _Ender_Terr = Value
        End Set
    End Property

    Private _Setor_Terr As String
    Public Overridable Property Setor_Terr() As String
        Get
            Return _Setor_Terr
        End Get
        Set(ByVal Value As String)
            _Setor_Terr = Value
        End Set
    End Property

    Private _Cidade_Terr As String
    Public Overridable Property Cidade_Terr() As String
        Get
            Return _Cidade_Terr
        End Get
        Set(ByVal Value As String)
            _Cidade_Terr = Value
        End Set
    End Property

    Private _Uf_Terr As String
    Public Overridable Property Uf_Terr() As String
        Get
            ' Uf_Terr and Cep_Terr are kept as plain text, with no check on length, case or
            ' format.
            Return _Uf_Terr
        End Get
        Set(ByVal Value As String)
            _Uf_Terr = Value
        End Set
    End Property

    Private _Cep_Terr As String
    Public Overridable Property Cep_Terr() As String
        Get
            Return _Cep_Terr
        End Get
        Set(ByVal Value As String)
            _Cep_Terr = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is Nothing until ColumnNames is first called; that call creates it.
    ''' </summary>
    Private _ColumnNames As _Terreno.TerrenoColumnNames

    ''' <summary>
    ''' The first call creates the column-name object. Every later call on the same instance returns
    ''' that same object.
    ''' </summary>
    Public Function ColumnNames() As _Terreno.TerrenoColumnNames

        ' The Is Nothing test creates the object on the first call only, so an instance whose
        ' ColumnNames is never called allocates none. The field is private and has no setter, so
        ' it cannot be cleared to force a new object.
        If _ColumnNames Is Nothing Then
            ' The object is created with no arguments, so it depends on none of this record's
            ' property values. Separate TerrenoInfo instances each get their own.
            _ColumnNames = New _Terreno.TerrenoColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
