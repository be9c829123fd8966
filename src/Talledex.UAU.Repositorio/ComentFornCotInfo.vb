''' <summary>
''' Holds twenty values of one record. Each value sits in a Protected field behind an Overridable
''' property of the same name. Eight values are stored as Nullable, so an instance built with the
''' parameterless constructor can tell a value never set from zero: their properties expose the
''' plain type and read through .Value. The full constructor fills every field by calling the
''' property setters in parameter order. ColumnNames builds one column-name object per instance on
''' demand and caches it. AutoDual exposes the public members, inherited ones included, to COM
''' through a generated dual interface whose layout follows member order, so reordering members
''' changes what early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComentFornCotInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Fields are Protected, so derived classes can write them directly and skip the Overridable
    ''' setters. A nullable field left unset that way makes its getter throw.
    ''' </summary>
    Protected _Empresa_cfc As Short

    ''' <summary>
    ''' Like Empresa_cfc, this plain Integer defaults to 0 rather than empty, so a 0 read back
    ''' cannot be told apart from a value that was never set.
    ''' </summary>
    Protected _NumCot_cfc As Integer

    Protected _CodForn_cfc As Integer

    ''' <summary>
    ''' Plain Byte fields such as this one hold 0 to 255, start at 0 and are stored with no check on
    ''' their meaning.
    ''' </summary>
    Protected _NumCondPgto_cfc As Byte

    Protected _TipoComent_cfc As Byte

    ''' <summary>
    ''' DtVencIni_cfc, QtdeParc_cfc, IntevParc_cfc, TipoPgto_cfc, DiaIniVenc_cfc, QtdeEnt_cfc,
    ''' IntervEnt_cfc and QtdeDiasEntr_cfc all start empty. Their properties expose only the plain
    ''' type.
    ''' </summary>
    Protected _DtVencIni_cfc As System.Nullable(Of Date)

    ''' <summary>
    ''' Plain Byte among the nullable fields, so an unset value reads as 0 instead of throwing like
    ''' DtVencIni_cfc or QtdeParc_cfc.
    ''' </summary>
    Protected _EfetPgtoParc_cfc As Byte

    Protected _QtdeParc_cfc As System.Nullable(Of Short)

    Protected _IntevParc_cfc As System.Nullable(Of Short)

    ''' <summary>
    ''' Strings start as Nothing, and the getter hands that back unchanged, so callers that use
    ''' string members on the result must handle Nothing.
    ''' </summary>
    Protected _ObsPgto_cfc As String

    Protected _ObsEntrega_cfc As String

    Protected _TipoPgto_cfc As System.Nullable(Of Byte)

    Protected _TemFrete_cfc As Byte

    Protected _DiaIniVenc_cfc As System.Nullable(Of Integer)

    Protected _QtdeEnt_cfc As System.Nullable(Of Byte)

    Protected _IntervEnt_cfc As System.Nullable(Of Short)

    Protected _TipoCarencia_cfc As Byte

    Protected _QtdeDiasEntr_cfc As System.Nullable(Of Short)

    ''' <summary>
    ''' This and ObsPgtoPersonalizada_cfc are plain Byte, so a fresh instance reads 0 for both.
    ''' </summary>
    Protected _ObsEntregaPersonalizada_cfc As Byte

    Protected _ObsPgtoPersonalizada_cfc As Byte

    ''' <summary>
    ''' Written only by ColumnNames; being Private, derived classes reach the cached object only
    ''' through that function.
    ''' </summary>
    Private _ColumnNames As Talledex.UAU.Repositorio._ComentFornCot.ComentFornCotColumnNames
    ''' <summary>
    ''' Leaves numbers at 0, strings at Nothing and the eight nullable fields empty, so those eight
    ''' getters throw until each is assigned.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Every nullable field is filled here, so reads never throw on an instance built this way. No
    ''' field can be left empty through this path.
    ''' </summary>
    Sub New(ByVal Empresa_cfc As Short, ByVal NumCot_cfc As Integer, ByVal CodForn_cfc As Integer, ByVal NumCondPgto_cfc As Byte, ByVal TipoComent_cfc As Byte, ByVal DtVencIni_cfc As Date, ByVal EfetPgtoParc_cfc As Byte, ByVal QtdeParc_cfc As Short, ByVal IntevParc_cfc As Short, ByVal ObsPgto_cfc As String, ByVal ObsEntrega_cfc As String, ByVal TipoPgto_cfc As Byte, ByVal TemFrete_cfc As Byte, ByVal DiaIniVenc_cfc As Integer, ByVal QtdeEnt_cfc As Byte, ByVal IntervEnt_cfc As Short, ByVal TipoCarencia_cfc As Byte, ByVal QtdeDiasEntr_cfc As Short, ByVal ObsEntregaPersonalizada_cfc As Byte, ByVal ObsPgtoPersonalizada_cfc As Byte)
        ' Each line calls the Overridable setter rather than the field, so a derived class's
        ' setter override runs for every value during construction, before the derived constructor
        ' body.
        Me.Empresa_cfc = Empresa_cfc
        Me.NumCot_cfc = NumCot_cfc
        Me.CodForn_cfc = CodForn_cfc
        Me.NumCondPgto_cfc = NumCondPgto_cfc
        Me.TipoComent_cfc = TipoComent_cfc
        ' The setter wraps the Date in a filled Nullable, so even Date's default value counts as
        ' set and the getter returns it instead of throwing.
        Me.DtVencIni_cfc = DtVencIni_cfc
        Me.EfetPgtoParc_cfc = EfetPgtoParc_cfc
        Me.QtdeParc_cfc = QtdeParc_cfc
        Me.IntevParc_cfc = IntevParc_cfc
        Me.ObsPgto_cfc = ObsPgto_cfc
        Me.ObsEntrega_cfc = ObsEntrega_cfc
        Me.TipoPgto_cfc = TipoPgto_cfc
        Me.TemFrete_cfc = TemFrete_cfc
        Me.DiaIniVenc_cfc = DiaIniVenc_cfc
        Me.QtdeEnt_cfc = QtdeEnt_cfc
        Me.IntervEnt_cfc = IntervEnt_cfc
        Me.TipoCarencia_cfc = TipoCarencia_cfc
        Me.QtdeDiasEntr_cfc = QtdeDiasEntr_cfc
        Me.ObsEntregaPersonalizada_cfc = ObsEntregaPersonalizada_cfc
        Me.ObsPgtoPersonalizada_cfc = ObsPgtoPersonalizada_cfc
    End Sub

    ''' <summary>
    ''' Pass-through with no validation: any Short, negative numbers included, is stored and
    ''' returned as given.
    ''' </summary>
    Public Overridable Property Empresa_cfc As Short
        Get
            Return Me._Empresa_cfc
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_cfc = Value
        End Set
    End Property

    Public Overridable Property NumCot_cfc As Integer
        Get
            Return Me._NumCot_cfc
        End Get
        Set(ByVal Value As Integer)
            Me._NumCot_cfc = Value
        End Set
    End Property

    Public Overridable Property CodForn_cfc As Integer
        Get
            Return Me._CodForn_cfc
        End Get
        Set(ByVal Value As Integer)
            Me._CodForn_cfc = Value
        End Set
    End Property

    Public Overridable Property NumCondPgto_cfc As Byte
        Get
            Return Me._NumCondPgto_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._NumCondPgto_cfc = Value
        End Set
    End Property

    Public Overridable Property TipoComent_cfc As Byte
        Get
            Return Me._TipoComent_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._TipoComent_cfc = Value
        End Set
    End Property

    ''' <summary>
    ''' .Value throws InvalidOperationException until a date has been set. This applies to every
    ''' nullable-backed property in this class.
    ''' </summary>
    Public Overridable Property DtVencIni_cfc As Date
        Get
            Return Me._DtVencIni_cfc.Value
        End Get
        Set(ByVal Value As Date)
            ' Every set produces a filled Nullable, and no property can make the field empty
            ' again; only a derived class writing the Protected field can do that.
            Me._DtVencIni_cfc = New System.Nullable(Of Date)(Value)
        End Set
    End Property

    Public Overridable Property EfetPgtoParc_cfc As Byte
        Get
            Return Me._EfetPgtoParc_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._EfetPgtoParc_cfc = Value
        End Set
    End Property

    Public Overridable Property QtdeParc_cfc As Short
        Get
            Return Me._QtdeParc_cfc.Value
        End Get
        Set(ByVal Value As Short)
            ' Zero is kept as a real value. After QtdeParc_cfc = 0 the getter returns 0, while a
            ' fresh instance throws on the same read.
            Me._QtdeParc_cfc = New System.Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property IntevParc_cfc As Short
        Get
            Return Me._IntevParc_cfc.Value
        End Get
        Set(ByVal Value As Short)
            Me._IntevParc_cfc = New System.Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property ObsPgto_cfc As String
        Get
            Return Me._ObsPgto_cfc
        End Get
        Set(ByVal Value As String)
            ' Stores the reference as passed, so Nothing and empty strings are both kept without
            ' change.
            Me._ObsPgto_cfc = Value
        End Set
    End Property

    Public Overridable Property ObsEntrega_cfc As String
        Get
            Return Me._ObsEntrega_cfc
        End Get
        Set(ByVal Value As String)
            Me._ObsEntrega_cfc = Value
        End Set
    End Property

    Public Overridable Property TipoPgto_cfc As Byte
        Get
            Return Me._TipoPgto_cfc.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoPgto_cfc = New System.Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property TemFrete_cfc As Byte
        Get
            Return Me._TemFrete_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._TemFrete_cfc = Value
        End Set
    End Property

    Public Overridable Property DiaIniVenc_cfc As Integer
        Get
            Return Me._DiaIniVenc_cfc.Value
        End Get
        Set(ByVal Value As Integer)
            ' Stores any Integer with no range check, so a value such as 0 or 40 is kept exactly
            ' as given.
            Me._DiaIniVenc_cfc = New System.Nullable(Of Integer)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds only 0 to 255. A larger quantity cannot be stored, and converting one to Byte
    ''' raises OverflowException.
    ''' </summary>
    Public Overridable Property QtdeEnt_cfc As Byte
        Get
            Return Me._QtdeEnt_cfc.Value
        End Get
        Set(ByVal Value As Byte)
            Me._QtdeEnt_cfc = New System.Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property IntervEnt_cfc As Short
        Get
            Return Me._IntervEnt_cfc.Value
        End Get
        Set(ByVal Value As Short)
            Me._IntervEnt_cfc = New System.Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property TipoCarencia_cfc As Byte
        Get
            Return Me._TipoCarencia_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._TipoCarencia_cfc = Value
        End Set
    End Property

    Public Overridable Property QtdeDiasEntr_cfc As Short
        Get
            Return Me._QtdeDiasEntr_cfc.Value
        End Get
        Set(ByVal Value As Short)
            Me._QtdeDiasEntr_cfc = New System.Nullable(Of Short)(Value)
        End Set
    End Property

    Public Overridable Property ObsEntregaPersonalizada_cfc As Byte
        Get
            Return Me._ObsEntregaPersonalizada_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._ObsEntregaPersonalizada_cfc = Value
        End Set
    End Property

    Public Overridable Property ObsPgtoPersonalizada_cfc As Byte
        Get
            Return Me._ObsPgtoPersonalizada_cfc
        End Get
        Set(ByVal Value As Byte)
            Me._ObsPgtoPersonalizada_cfc = Value
        End Set
    End Property

    ''' <summary>
    ''' Created once per instance on first call, then returned unchanged.
    ''' </summary>
    Public Function ColumnNames() As Talledex.UAU.Repositorio._ComentFornCot.ComentFornCotColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._ComentFornCot.ComentFornCotColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
