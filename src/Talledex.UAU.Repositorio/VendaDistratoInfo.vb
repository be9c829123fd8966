' Holds one record of forty-one typed values behind Overridable properties, with twelve of the
' values kept in Nullable fields that the properties expose as their plain types. Values arrive
' either through the forty-one-argument constructor, which pushes each one through its property
' setter, or through individual setters after the empty constructor. The Nullable fields start as
' Nothing and gain a value only through a setter, and their getters read .Value, so each must be
' set before it is read. ColumnNames returns one lazily built column-names object per instance.
Imports Talledex.UAU.DAL

<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoInfo
    Inherits Info

    ''' <summary>
    ''' The four leading fields have the same types as the leading fields of every other class in
    ''' this document: Short, String, Integer, Integer.
    ''' </summary>
    Private _Empresa_vdd As Short
    Private _Obra_vdd As String
    Private _NumVend_vdd As Integer
    Private _NumVhist_vdd As Integer
    ''' <summary>
    ''' DataCalculo_vdd and DataCad_vdd are plain Dates, so after the empty constructor they read
    ''' #1/1/0001# (Date.MinValue) rather than failing.
    ''' </summary>
    Private _DataCalculo_vdd As Date
    Private _DataCad_vdd As Date
    ''' <summary>
    ''' The String fields, such as UsrCad_vdd and UsrAprov_vdd, are stored as given and may hold
    ''' Nothing; no property here checks them.
    ''' </summary>
    Private _UsrCad_vdd As String
    ''' <summary>
    ''' Nullable and Nothing after the empty constructor. The DataAprov_vdd getter reads .Value, so
    ''' reading it before any set throws InvalidOperationException.
    ''' </summary>
    Private _DataAprov_vdd As Date?
    Private _UsrAprov_vdd As String
    Private _StatusAprov_vdd As Byte
    ''' <summary>
    ''' EmpresaProc_vdd and NumProc_vdd are Nullable under the same rule of set before read, while
    ''' ObraProc_vdd between them is a String that can simply stay Nothing.
    ''' </summary>
    Private _EmpresaProc_vdd As Short?
    Private _ObraProc_vdd As String
    Private _NumProc_vdd As Integer?
    ''' <summary>
    ''' The Byte fields from here on each hold 0 to 255 and read 0 when never set.
    ''' </summary>
    Private _CorrigirProd_vdd As Byte
    Private _ComPlanoIdxProd_vdd As Byte
    Private _CodIdxProd_vdd As String
    Private _GrupoIdxProd_vdd As Byte
    Private _CorrigirParc_vdd As Byte
    Private _ComPlanoIdxParc_vdd As Byte
    Private _CodIdxParc_vdd As String
    Private _CorrigirCustaSeg_vdd As Byte
    Private _DevPorcMin_vdd As Byte
    ''' <summary>
    ''' Double, stored as given; nothing in this class checks or limits its range.
    ''' </summary>
    Private _PorcMinRec_vdd As Double
    Private _AbaterCustaSeg_vdd As Byte
    Private _AbaterDesc_vdd As Byte
    ''' <summary>
    ''' As a Byte this count tops out at 255; for example, 300 cannot be stored and fails in the
    ''' caller's conversion.
    ''' </summary>
    Private _NumParcDev_vdd As Byte
    ''' <summary>
    ''' ValTotDistrato_vdd and ValCessao_vdd are Doubles that nothing here relates to each other or
    ''' to the other values; each keeps exactly what was set.
    ''' </summary>
    Private _ValTotDistrato_vdd As Double
    Private _ValCessao_vdd As Double
    ''' <summary>
    ''' From Anexos_vdd to NumeroBanco_vdd, every field except the String CategDistrato_vdd is
    ''' Nullable, and each one's getter throws until its setter or the full constructor has run.
    ''' </summary>
    Private _Anexos_vdd As Byte?
    ''' <summary>
    ''' This DataVenc_vdd is a Date?, unlike the plain Date DataVenc_vdpp in
    ''' VendaDistratoParcPgtoInfo, which reads #1/1/0001# when unset instead of throwing.
    ''' </summary>
    Private _DataVenc_vdd As Date?
    Private _FrequenciaDia_vdd As Short?
    ''' <summary>
    ''' Inside the object, a Nullable Boolean tells unset (Nothing) apart from False. The property
    ''' still reports only True or False, and throws while the field is unset.
    ''' </summary>
    Private _GerarProcPgto_vdd As Boolean?
    Private _TipoDistrato_vdd As Byte?
    Private _DataAssinatura_vdd As Date?
    Private _CategDistrato_vdd As String
    Private _PermitirGerarProcDistNaoAprov_vdd As Boolean?
    Private _EmpresaBanco_vdd As Short?
    Private _NumeroBanco_vdd As Short?
    Private _ContaBanco_vdd As String
    ''' <summary>
    ''' Num_vdd and TipoAditivo_vdd are plain types, so they read 0 when never set.
    ''' </summary>
    Private _Num_vdd As Integer
    Private _TipoAditivo_vdd As Byte

    ''' <summary>
    ''' Plain fields keep their defaults, and the twelve Nullable fields stay Nothing, so reading
    ''' any of those twelve properties before setting it throws.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is a plain type, so this constructor cannot leave a Nullable field empty,
    ''' and after it runs all twelve hold values. For example, passing Nothing for DataAprov_vdd
    ''' becomes #1/1/0001#, which is stored with HasValue True.
    ''' </summary>
    Public Sub New( _
        ByVal Empresa_vdd As Short, _
        ByVal Obra_vdd As String, _
        ByVal NumVend_vdd As Integer, _
        ByVal NumVhist_vdd As Integer, _
        ByVal DataCalculo_vdd As Date, _
        ByVal DataCad_vdd As Date, _
        ByVal UsrCad_vdd As String, _
        ByVal DataAprov_vdd As Date, _
        ByVal UsrAprov_vdd As String, _
        ByVal StatusAprov_vdd As Byte, _
        ByVal EmpresaProc_vdd As Short, _
        ByVal ObraProc_vdd As String, _
        ByVal NumProc_vdd As Integer, _
        ByVal CorrigirProd_vdd As Byte, _
        ByVal ComPlanoIdxProd_vdd As Byte, _
        ByVal CodIdxProd_vdd As String, _
        ByVal GrupoIdxProd_vdd As Byte, _
        ByVal CorrigirParc_vdd As Byte, _
        ByVal ComPlanoIdxParc_vdd As Byte, _
        ByVal CodIdxParc_vdd As String, _
        ByVal CorrigirCustaSeg_vdd As Byte, _
        ByVal DevPorcMin_vdd As Byte, _
        ByVal PorcMinRec_vdd As Double, _
        ByVal AbaterCustaSeg_vdd As Byte, _
        ByVal AbaterDesc_vdd As Byte, _
        ByVal NumParcDev_vdd As Byte, _
        ByVal ValTotDistrato_vdd As Double, _
        ByVal ValCessao_vdd As Double, _
        ByVal Anexos_vdd As Byte, _
        ByVal DataVenc_vdd As Date, _
        ByVal FrequenciaDia_vdd As Short, _
        ByVal GerarProcPgto_vdd As Boolean, _
        ByVal TipoDistrato_vdd As Byte, _
        ByVal DataAssinatura_vdd As Date, _
        ByVal CategDistrato_vdd As String, _
        ByVal PermitirGerarProcDistNaoAprov_vdd As Boolean, _
        ByVal EmpresaBanco_vdd As Short, _
        ByVal NumeroBanco_vdd As Short, _
        ByVal ContaBanco_vdd As String, _
        ByVal Num_vdd As Integer, _
        ByVal TipoAditivo_vdd As Byte)

        ' Assignment goes through the Overridable properties, so a subclass that overrides a
        ' setter sees every argument during construction.
        Me.Empresa_vdd = Empresa_vdd
        Me.Obra_vdd = Obra_vdd
        Me.NumVend_vdd = NumVend_vdd
        Me.NumVhist_vdd = NumVhist_vdd
        Me.DataCalculo_vdd = DataCalculo_vdd
        Me.DataCad_vdd = DataCad_vdd
        Me.UsrCad_vdd = UsrCad_vdd
        ' Here the plain Date widens to Date? in the setter; from this point DataAprov_vdd holds a
        ' value even when the argument was a default such as #1/1/0001#.
        Me.DataAprov_vdd = DataAprov_vdd
        Me.UsrAprov_vdd = UsrAprov_vdd
        Me.StatusAprov_vdd = StatusAprov_vdd
        Me.EmpresaProc_vdd = EmpresaProc_vdd
        Me.ObraProc_vdd = ObraProc_vdd
        Me.NumProc_vdd = NumProc_vdd
        Me.CorrigirProd_vdd = CorrigirProd_vdd
        Me.ComPlanoIdxProd_vdd = ComPlanoIdxProd_vdd
        Me.CodIdxProd_vdd = CodIdxProd_vdd
        Me.GrupoIdxProd_vdd = GrupoIdxProd_vdd
        Me.CorrigirParc_vdd = CorrigirParc_vdd
        Me.ComPlanoIdxParc_vdd = ComPlanoIdxParc_vdd
        Me.CodIdxParc_vdd = CodIdxParc_vdd
        Me.CorrigirCustaSeg_vdd = CorrigirCustaSeg_vdd
        Me.DevPorcMin_vdd = DevPorcMin_vdd
        Me.PorcMinRec_vdd = PorcMinRec_vdd
        Me.AbaterCustaSeg_vdd = AbaterCustaSeg_vdd
        Me.AbaterDesc_vdd = AbaterDesc_vdd
        Me.NumParcDev_vdd = NumParcDev_vdd
        Me.ValTotDistrato_vdd = ValTotDistrato_vdd
        Me.ValCessao_vdd = ValCessao_vdd
        Me.Anexos_vdd = Anexos_vdd
        Me.DataVenc_vdd = DataVenc_vdd
        Me.FrequenciaDia_vdd = FrequenciaDia_vdd
        Me.GerarProcPgto_vdd = GerarProcPgto_vdd
        Me.TipoDistrato_vdd = TipoDistrato_vdd
        Me.DataAssinatura_vdd = DataAssinatura_vdd
        Me.CategDistrato_vdd = CategDistrato_vdd
        Me.PermitirGerarProcDistNaoAprov_vdd = PermitirGerarProcDistNaoAprov_vdd
        Me.EmpresaBanco_vdd = EmpresaBanco_vdd
        Me.NumeroBanco_vdd = NumeroBanco_vdd
        Me.ContaBanco_vdd = ContaBanco_vdd
        Me.Num_vdd = Num_vdd
        Me.TipoAditivo_vdd = TipoAditivo_vdd
    End Sub

    Public Overridable Property Empresa_vdd() As Short
        Get
            Return CType(Me._Empresa_vdd, Short)
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_vdd = Value
        End Set
    End Property

    Public Overridable Property Obra_vdd() As String
        Get
            Return CType(Me._Obra_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._Obra_vdd = Value
        End Set
    End Property

    Public Overridable Property NumVend_vdd() As Integer
        Get
            Return CType(Me._NumVend_vdd, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVend_vdd = Value
        End Set
    End Property

    Public Overridable Property NumVhist_vdd() As Integer
        Get
            Return CType(Me._NumVhist_vdd, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumVhist_vdd = Value
        End Set
    End Property

    Public Overridable Property DataCalculo_vdd() As Date
        Get
            Return CType(Me._DataCalculo_vdd, Date)
        End Get
        Set(ByVal Value As Date)
            Me._DataCalculo_vdd = Value
        End Set
    End Property

    Public Overridable Property DataCad_vdd() As Date
        Get
            Return CType(Me._DataCad_vdd, Date)
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_vdd = Value
        End Set
    End Property

    Public Overridable Property UsrCad_vdd() As String
        Get
            Return CType(Me._UsrCad_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_vdd = Value
        End Set
    End Property

    Public Overridable Property DataAprov_vdd() As Date
        Get
            ' Reads .Value directly, so with the field still Nothing this throws
            ' InvalidOperationException instead of returning a default.
            Return CType(Me._DataAprov_vdd.Value, Date)
        End Get
        Set(ByVal Value As Date)
            ' The plain Date widens to Date?. No member here stores Nothing, so once set the field
            ' stays filled for the life of the instance.
            Me._DataAprov_vdd = Value
        End Set
    End Property

    Public Overridable Property UsrAprov_vdd() As String
        Get
            Return CType(Me._UsrAprov_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._UsrAprov_vdd = Value
        End Set
    End Property

    Public Overridable Property StatusAprov_vdd() As Byte
        Get
            Return CType(Me._StatusAprov_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._StatusAprov_vdd = Value
        End Set
    End Property

    Public Overridable Property EmpresaProc_vdd() As Short
        Get
            ' Same read rule as DataAprov_vdd: this throws if EmpresaProc_vdd was never set.
            Return CType(Me._EmpresaProc_vdd.Value, Short)
        End Get
        Set(ByVal Value As Short)
            Me._EmpresaProc_vdd = Value
        End Set
    End Property

    Public Overridable Property ObraProc_vdd() As String
        Get
            Return CType(Me._ObraProc_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._ObraProc_vdd = Value
        End Set
    End Property

    Public Overridable Property NumProc_vdd() As Integer
        Get
            ' Throws InvalidOperationException while NumProc_vdd is unset; a stored 0 returns 0.
            Return CType(Me._NumProc_vdd.Value, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._NumProc_vdd = Value
        End Set
    End Property

    Public Overridable Property CorrigirProd_vdd() As Byte
        Get
            Return CType(Me._CorrigirProd_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._CorrigirProd_vdd = Value
        End Set
    End Property

    Public Overridable Property ComPlanoIdxProd_vdd() As Byte
        Get
            Return CType(Me._ComPlanoIdxProd_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._ComPlanoIdxProd_vdd = Value
        End Set
    End Property

    Public Overridable Property CodIdxProd_vdd() As String
        Get
            Return CType(Me._CodIdxProd_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._CodIdxProd_vdd = Value
        End Set
    End Property

    Public Overridable Property GrupoIdxProd_vdd() As Byte
        Get
            Return CType(Me._GrupoIdxProd_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._GrupoIdxProd_vdd = Value
        End Set
    End Property

    Public Overridable Property CorrigirParc_vdd() As Byte
        Get
            Return CType(Me._CorrigirParc_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._CorrigirParc_vdd = Value
        End Set
    End Property

    Public Overridable Property ComPlanoIdxParc_vdd() As Byte
        Get
            Return CType(Me._ComPlanoIdxParc_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._ComPlanoIdxParc_vdd = Value
        End Set
    End Property

    Public Overridable Property CodIdxParc_vdd() As String
        Get
            Return CType(Me._CodIdxParc_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._CodIdxParc_vdd = Value
        End Set
    End Property

    Public Overridable Property CorrigirCustaSeg_vdd() As Byte
        Get
            Return CType(Me._CorrigirCustaSeg_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._CorrigirCustaSeg_vdd = Value
        End Set
    End Property

    Public Overridable Property DevPorcMin_vdd() As Byte
        Get
            Return CType(Me._DevPorcMin_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._DevPorcMin_vdd = Value
        End Set
    End Property

    Public Overridable Property PorcMinRec_vdd() As Double
        Get
            Return CType(Me._PorcMinRec_vdd, Double)
        End Get
        Set(ByVal Value As Double)
            Me._PorcMinRec_vdd = Value
        End Set
    End Property

    Public Overridable Property AbaterCustaSeg_vdd() As Byte
        Get
            Return CType(Me._AbaterCustaSeg_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._AbaterCustaSeg_vdd = Value
        End Set
    End Property

    Public Overridable Property AbaterDesc_vdd() As Byte
        Get
            Return CType(Me._AbaterDesc_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._AbaterDesc_vdd = Value
        End Set
    End Property

    Public Overridable Property NumParcDev_vdd() As Byte
        Get
            Return CType(Me._NumParcDev_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._NumParcDev_vdd = Value
        End Set
    End Property

    Public Overridable Property ValTotDistrato_vdd() As Double
        Get
            Return CType(Me._ValTotDistrato_vdd, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValTotDistrato_vdd = Value
        End Set
    End Property

    Public Overridable Property ValCessao_vdd() As Double
        Get
            Return CType(Me._ValCessao_vdd, Double)
        End Get
        Set(ByVal Value As Double)
            Me._ValCessao_vdd = Value
        End Set
    End Property

    Public Overridable Property Anexos_vdd() As Byte
        Get
            ' Returns the stored Byte, or throws if Anexos_vdd was never set.
            Return CType(Me._Anexos_vdd.Value, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_vdd = Value
        End Set
    End Property

    Public Overridable Property DataVenc_vdd() As Date
        Get
            ' Throws while unset; after a set it returns the stored date unchanged.
            Return CType(Me._DataVenc_vdd.Value, Date)
        End Get
        Set(ByVal Value As Date)
            Me._DataVenc_vdd = Value
        End Set
    End Property

    Public Overridable Property FrequenciaDia_vdd() As Short
        Get
            ' Throws while FrequenciaDia_vdd is unset; a stored 0 is returned as 0.
            Return CType(Me._FrequenciaDia_vdd.Value, Short)
        End Get
        Set(ByVal Value As Short)
            Me._FrequenciaDia_vdd = Value
        End Set
    End Property

    Public Overridable Property GerarProcPgto_vdd() As Boolean
        Get
            ' Returns False only when False was actually stored; an unset field throws rather than
            ' reading as False.
            Return CType(Me._GerarProcPgto_vdd.Value, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me._GerarProcPgto_vdd = Value
        End Set
    End Property

    Public Overridable Property TipoDistrato_vdd() As Byte
        Get
            ' Throws while TipoDistrato_vdd is unset.
            Return CType(Me._TipoDistrato_vdd.Value, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._TipoDistrato_vdd = Value
        End Set
    End Property

    Public Overridable Property DataAssinatura_vdd() As Date
        Get
            ' Throws while DataAssinatura_vdd is unset.
            Return CType(Me._DataAssinatura_vdd.Value, Date)
        End Get
        Set(ByVal Value As Date)
            Me._DataAssinatura_vdd = Value
        End Set
    End Property

    Public Overridable Property CategDistrato_vdd() As String
        Get
            Return CType(Me._CategDistrato_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._CategDistrato_vdd = Value
        End Set
    End Property

    Public Overridable Property PermitirGerarProcDistNaoAprov_vdd() As Boolean
        Get
            ' Like GerarProcPgto_vdd, this throws when unset and never silently defaults to False.
            Return CType(Me._PermitirGerarProcDistNaoAprov_vdd.Value, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            Me._PermitirGerarProcDistNaoAprov_vdd = Value
        End Set
    End Property

    Public Overridable Property EmpresaBanco_vdd() As Short
        Get
            ' EmpresaBanco_vdd and NumeroBanco_vdd both throw while unset, while ContaBanco_vdd
            ' below, a String, just returns Nothing.
            Return CType(Me._EmpresaBanco_vdd.Value, Short)
        End Get
        Set(ByVal Value As Short)
            Me._EmpresaBanco_vdd = Value
        End Set
    End Property

    Public Overridable Property NumeroBanco_vdd() As Short
        Get
            ' Throws while NumeroBanco_vdd is unset.
            Return CType(Me._NumeroBanco_vdd.Value, Short)
        End Get
        Set(ByVal Value As Short)
            Me._NumeroBanco_vdd = Value
        End Set
    End Property

    Public Overridable Property ContaBanco_vdd() As String
        Get
            Return CType(Me._ContaBanco_vdd, String)
        End Get
        Set(ByVal Value As String)
            Me._ContaBanco_vdd = Value
        End Set
    End Property

    Public Overridable Property Num_vdd() As Integer
        Get
            Return CType(Me._Num_vdd, Integer)
        End Get
        Set(ByVal Value As Integer)
            Me._Num_vdd = Value
        End Set
    End Property

    Public Overridable Property TipoAditivo_vdd() As Byte
        Get
            Return CType(Me._TipoAditivo_vdd, Byte)
        End Get
        Set(ByVal Value As Byte)
            Me._TipoAditivo_vdd = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private csz As _VendaDistrato.VendaDistratoColumnNames
    Public Function ColumnNames() As _VendaDistrato.VendaDistratoColumnNames
        ' Created once on first request; later calls return the same cached object.
        If (csz Is Nothing) Then
            csz = New _VendaDistrato.VendaDistratoColumnNames()
        End If
        Return csz
    End Function

End Class
