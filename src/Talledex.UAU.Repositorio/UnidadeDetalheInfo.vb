' Carries the _udt values as a property bag: Protected fields, many of them nullable, each backing
' one Overridable property that passes values through without checks. The full constructor fills
' every field through those properties, which is the one shown way to give all the nullable fields
' values at once. Public getters over nullable fields call .Value, so a caller must set a value
' before reading it, while IndFisica_udt reads a nullable field tolerantly and derives a flag from
' it. ColumnNames returns a lazily built, per-instance UnidadeDetalheColumnNames from the DAL
' namespace.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a COM dual interface built from the public members, so adding, removing or
''' reordering properties, IndFisica_udt included, changes what early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class UnidadeDetalheInfo
    Inherits Info

#Region "Property Change - Private Variables"
    ''' <summary>
    ''' Fields are Protected rather than Private, so a derived class can test HasValue on the
    ''' nullable ones directly, which the public getters cannot do without throwing.
    ''' </summary>
    Protected _Empresa_udt As Int16
    Protected _Prod_udt As Int32
    Protected _NumPer_udt As Int32
    Protected _ComplEnd_udt As String
    Protected _ReferEnd_udt As String
    ''' <summary>
    ''' Nullable fields from here on start empty on a New() instance; each matching property setter
    ''' takes a non-nullable value, so once set they always hold one and no member shown here
    ''' empties them again.
    ''' </summary>
    Protected _DiasAlugar_udt As Int16?
    Protected _PorcTaxaAdm_udt As Double?
    Protected _ValCondominio_udt As Double?
    Protected _CodPesCapta_udt As Int32?
    Protected _DataCapta_udt As DateTime?
    Protected _UsrCad_udt As String
    ''' <summary>
    ''' Plain DateTime, unlike DataCapta_udt and DataContrato_udt, so an unset instance reads
    ''' DateTime.MinValue rather than throwing.
    ''' </summary>
    Protected _DataCad_udt As DateTime
    Protected _TipoContrato_udt As Byte
    Protected _NumEdf_udt As Int32?
    Protected _NumFin_udt As Int16?
    ''' <summary>
    ''' NumBrrLogBrr_udt and NumLogrLogBrr_udt are plain Int32 fields, so they read 0 when never
    ''' set.
    ''' </summary>
    Protected _NumBrrLogBrr_udt As Int32
    Protected _NumLogrLogBrr_udt As Int32
    Protected _Anuncio_udt As String
    Protected _CodPesRespon_udt As Int32?
    Protected _ReterPrimAluguel_udt As Byte?
    Protected _NaoDeclaraDimob_udt As Boolean
    Protected _TipoImovel_Udt As Byte
    Protected _Descr_udt As String
    Protected _QtdeParcPrimAluguel_udt As Int16?
    Protected _PorcPrimAluguel_udt As Double?
    Protected _QtdeAnuncio_udt As Int16?
    Protected _QtdeQuarto_udt As Int16?
    Protected _QtdeSuite_udt As Int16?
    Protected _QtdeGaragem_udt As Int16?
    Protected _TipoUnidShop_udt As Byte?
    Protected _NumLojaShop_udt As String
    Protected _FrenteShop_udt As Double?
    Protected _LarguraShop_udt As Double?
    Protected _ProfundShop_udt As Double?
    Protected _AreaUtilConstruida_udt As Double?
    Protected _NumFatorLocal_udt As Int32?
    Protected _DataContrato_udt As DateTime?
    Protected _UnidadesCRD_udt As Double?
    Protected _ValorM2_udt As Double?
    Protected _PorcentCRD_udt As Double?
    ''' <summary>
    ''' AreaTotalConstruida_udt, AreaTerreno_udt and QtdeBanheiros_udt are non-nullable while the
    ''' neighbouring measures are nullable, so these three read as 0 when unset and the others
    ''' throw.
    ''' </summary>
    Protected _AreaTotalConstruida_udt As Double
    Protected _NumEnd_udt As String
    Protected _AreaTerreno_udt As Double
    Protected _QtdeBanheiros_udt As Int16
    Protected _TipoImovelDAI_udt As String
    Protected _NumQT_udt As Int64?
    Protected _Pavimento_udt As Int16?
    Protected _IdentificacaoOnus_udt As Int16?
    Protected _ClassificacaoDirecionamento_udt As Int16?
    Protected _StatusUnidade_udt As Int16?
    ''' <summary>
    ''' Read directly by IndFisica_udt, which treats an empty value the same as 0.
    ''' </summary>
    Protected _TipoUnidMultipropriedade_udt As Byte?
    Protected _NumUnidFisica_udt As Int32?

#End Region ''PrivateVariables

#Region "Constructors"
    ''Construtor padrão
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Takes one non-nullable argument per field, in field order, and assigns each through its
    ''' Overridable property, so afterwards every nullable field has HasValue True and every getter
    ''' returns without throwing. A subclass overriding any setter has that override run during this
    ''' constructor, before its own constructor body.
    ''' </summary>
    Public Sub New(ByVal Empresa_udt As Short, ByVal Prod_udt As System.Int32, ByVal NumPer_udt As System.Int32, ByVal ComplEnd_udt As String, ByVal ReferEnd_udt As String, ByVal DiasAlugar_udt As Short, ByVal PorcTaxaAdm_udt As Double, ByVal ValCondominio_udt As Double, ByVal CodPesCapta_udt As System.Int32, ByVal DataCapta_udt As Date, ByVal UsrCad_udt As String, ByVal DataCad_udt As Date, ByVal TipoContrato_udt As Byte, ByVal NumEdf_udt As System.Int32, ByVal NumFin_udt As Short, ByVal NumBrrLogBrr_udt As System.Int32, ByVal NumLogrLogBrr_udt As System.Int32, ByVal Anuncio_udt As String, ByVal CodPesRespon_udt As System.Int32, ByVal ReterPrimAluguel_udt As Byte, ByVal NaoDeclaraDimob_udt As Boolean, ByVal TipoImovel_Udt As Byte, ByVal Descr_udt As String, ByVal QtdeParcPrimAluguel_udt As Short, ByVal PorcPrimAluguel_udt As Double, ByVal QtdeAnuncio_udt As Short, ByVal QtdeQuarto_udt As Short, ByVal QtdeSuite_udt As Short, ByVal QtdeGaragem_udt As Short, ByVal TipoUnidShop_udt As Byte, ByVal NumLojaShop_udt As String, ByVal FrenteShop_udt As Double, ByVal LarguraShop_udt As Double, ByVal ProfundShop_udt As Double, ByVal AreaUtilConstruida_udt As Double, ByVal NumFatorLocal_udt As System.Int32, ByVal DataContrato_udt As Date, ByVal UnidadesCRD_udt As Double, ByVal ValorM2_udt As Double, ByVal PorcentCRD_udt As Double, ByVal AreaTotalConstruida_udt As Double, ByVal NumEnd_udt As String, ByVal AreaTerreno_udt As Double, ByVal QtdeBanheiros_udt As Short, ByVal TipoImovelDAI_udt As String, ByVal NumQT_udt As Long, ByVal Pavimento_udt As Short, ByVal IdentificacaoOnus_udt As Short, ByVal ClassificacaoDirecionamento_udt As Short, ByVal StatusUnidade_udt As Short, ByVal TipoUnidMultipropriedade_udt As Byte, ByVal NumUnidFisica_udt As Int32)
        Me.Empresa_udt = Empresa_udt
        Me.Prod_udt = Prod_udt
        Me.NumPer_udt = NumPer_udt
        Me.ComplEnd_udt = ComplEnd_udt
        Me.ReferEnd_udt = ReferEnd_udt
        ' The Short converts implicitly to Int16?, so an argument of 0 is stored as a present
        ' value, not as empty.
        Me.DiasAlugar_udt = DiasAlugar_udt
        Me.PorcTaxaAdm_udt = PorcTaxaAdm_udt
        Me.ValCondominio_udt = ValCondominio_udt
        Me.CodPesCapta_udt = CodPesCapta_udt
        Me.DataCapta_udt = DataCapta_udt
        Me.UsrCad_udt = UsrCad_udt
        Me.DataCad_udt = DataCad_udt
        Me.TipoContrato_udt = TipoContrato_udt
        Me.NumEdf_udt = NumEdf_udt
        Me.NumFin_udt = NumFin_udt
        Me.NumBrrLogBrr_udt = NumBrrLogBrr_udt
        Me.NumLogrLogBrr_udt = NumLogrLogBrr_udt
        Me.Anuncio_udt = Anuncio_udt
        Me.CodPesRespon_udt = CodPesRespon_udt
        Me.ReterPrimAluguel_udt = ReterPrimAluguel_udt
        Me.NaoDeclaraDimob_udt = NaoDeclaraDimob_udt
        Me.TipoImovel_Udt = TipoImovel_Udt
        Me.Descr_udt = Descr_udt
        Me.QtdeParcPrimAluguel_udt = QtdeParcPrimAluguel_udt
        Me.PorcPrimAluguel_udt = PorcPrimAluguel_udt
        Me.QtdeAnuncio_udt = QtdeAnuncio_udt
        Me.QtdeQuarto_udt = QtdeQuarto_udt
        Me.QtdeSuite_udt = QtdeSuite_udt
        Me.QtdeGaragem_udt = QtdeGaragem_udt
        Me.TipoUnidShop_udt = TipoUnidShop_udt
        Me.NumLojaShop_udt = NumLojaShop_udt
        Me.FrenteShop_udt = FrenteShop_udt
        Me.LarguraShop_udt = LarguraShop_udt
        Me.ProfundShop_udt = ProfundShop_udt
        Me.AreaUtilConstruida_udt = AreaUtilConstruida_udt
        Me.NumFatorLocal_udt = NumFatorLocal_udt
        Me.DataContrato_udt = DataContrato_udt
        Me.UnidadesCRD_udt = UnidadesCRD_udt
        Me.ValorM2_udt = ValorM2_udt
        Me.PorcentCRD_udt = PorcentCRD_udt
        Me.AreaTotalConstruida_udt = AreaTotalConstruida_udt
        Me.NumEnd_udt = NumEnd_udt
        Me.AreaTerreno_udt = AreaTerreno_udt
        Me.QtdeBanheiros_udt = QtdeBanheiros_udt
        Me.TipoImovelDAI_udt = TipoImovelDAI_udt
        Me.NumQT_udt = NumQT_udt
        Me.Pavimento_udt = Pavimento_udt
        Me.IdentificacaoOnus_udt = IdentificacaoOnus_udt
        Me.ClassificacaoDirecionamento_udt = ClassificacaoDirecionamento_udt
        Me.StatusUnidade_udt = StatusUnidade_udt
        ' Fixes the input for IndFisica_udt: 0 here makes that property return 1, and any other
        ' byte makes it return 0.
        Me.TipoUnidMultipropriedade_udt = TipoUnidMultipropriedade_udt
        Me.NumUnidFisica_udt = NumUnidFisica_udt
    End Sub
#End Region ''Constructors

#Region "Public Properties"
    ''' <summary>
    ''' Each property below is Overridable, so a subclass can add validation or change notification
    ''' to any one of them; these base versions only read and write the backing field.
    ''' </summary>
    Public Overridable Property Empresa_udt() As Int16
        Get
            Return _Empresa_udt
        End Get
        Set(ByVal value As Int16)
            _Empresa_udt = value
        End Set
    End Property

    Public Overridable Property Prod_udt() As Int32
        Get
            Return _Prod_udt
        End Get
        Set(ByVal value As Int32)
            _Prod_udt = value
        End Set
    End Property

    Public Overridable Property NumPer_udt() As Int32
        Get
            Return _NumPer_udt
        End Get
        Set(ByVal value As Int32)
            _NumPer_udt = value
        End Set
    End Property

    Public Overridable Property ComplEnd_udt() As String
        Get
            Return _ComplEnd_udt
        End Get
        Set(ByVal value As String)
            _ComplEnd_udt = value
        End Set
    End Property

    Public Overridable Property ReferEnd_udt() As String
        Get
            Return _ReferEnd_udt
        End Get
        Set(ByVal value As String)
            _ReferEnd_udt = value
        End Set
    End Property

    Public Overridable Property DiasAlugar_udt() As Short
        Get
            ' .Value throws InvalidOperationException on a New() instance where DiasAlugar_udt was
            ' never set; the getters for the other nullable fields follow the same rule.
            Return _DiasAlugar_udt.Value
        End Get
        Set(ByVal value As Short)
            _DiasAlugar_udt = value
        End Set
    End Property

    Public Overridable Property PorcTaxaAdm_udt() As Double
        Get
            Return _PorcTaxaAdm_udt.Value
        End Get
        Set(ByVal value As Double)
            _PorcTaxaAdm_udt = value
        End Set
    End Property

    Public Overridable Property ValCondominio_udt() As Double
        Get
            Return _ValCondominio_udt.Value
        End Get
        Set(ByVal value As Double)
            _ValCondominio_udt = value
        End Set
    End Property

    Public Overridable Property CodPesCapta_udt() As Int32
        Get
            ' CodPesCapta_udt and CodPesRespon_udt below are both nullable Int32s read through
            ' .Value, so each must be set before it is read.
            Return _CodPesCapta_udt.Value
        End Get
        Set(ByVal value As Int32)
            _CodPesCapta_udt = value
        End Set
    End Property

    Public Overridable Property DataCapta_udt() As Date
        Get
            ' Throws when unset, unlike DataCad_udt, whose field is a plain DateTime.
            Return _DataCapta_udt.Value
        End Get
        Set(ByVal value As Date)
            _DataCapta_udt = value
        End Set
    End Property

    Public Overridable Property UsrCad_udt() As String
        Get
            Return _UsrCad_udt
        End Get
        Set(ByVal value As String)
            _UsrCad_udt = value
        End Set
    End Property

    Public Overridable Property DataCad_udt() As Date
        Get
            ' Never throws: the field is a plain DateTime, so an unset instance returns
            ' DateTime.MinValue.
            Return _DataCad_udt
        End Get
        Set(ByVal value As Date)
            _DataCad_udt = value
        End Set
    End Property

    Public Overridable Property TipoContrato_udt() As Byte
        Get
            Return _TipoContrato_udt
        End Get
        Set(ByVal value As Byte)
            _TipoContrato_udt = value
        End Set
    End Property

    Public Overridable Property NumEdf_udt() As Int32
        Get
            ' NumEdf_udt and NumFin_udt read through .Value; a derived class can check the
            ' Protected field's HasValue first, while outside callers have no shown way to test
            ' for an unset value.
            Return _NumEdf_udt.Value
        End Get
        Set(ByVal value As Int32)
            _NumEdf_udt = value
        End Set
    End Property

    Public Overridable Property NumFin_udt() As Short
        Get
            Return _NumFin_udt.Value
        End Get
        Set(ByVal value As Short)
            _NumFin_udt = value
        End Set
    End Property

    Public Overridable Property NumBrrLogBrr_udt() As Int32
        Get
            ' Plain Int32 field, so this returns 0 if never set.
            Return _NumBrrLogBrr_udt
        End Get
        Set(ByVal value As Int32)
            _NumBrrLogBrr_udt = value
        End Set
    End Property

    Public Overridable Property NumLogrLogBrr_udt() As Int32
        Get
            Return _NumLogrLogBrr_udt
        End Get
        Set(ByVal value As Int32)
            _NumLogrLogBrr_udt = value
        End Set
    End Property

    Public Overridable Property Anuncio_udt() As String
        Get
            Return _Anuncio_udt
        End Get
        Set(ByVal value As String)
            _Anuncio_udt = value
        End Set
    End Property

    Public Overridable Property CodPesRespon_udt() As Int32
        Get
            Return _CodPesRespon_udt.Value
        End Get
        Set(ByVal value As Int32)
            _CodPesRespon_udt = value
        End Set
    End Property

    Public Overridable Property ReterPrimAluguel_udt() As Byte
        Get
            ' Throws InvalidOperationException if never set, even though a plain Byte field would
            ' have read 0.
            Return _ReterPrimAluguel_udt.Value
        End Get
        Set(ByVal value As Byte)
            _ReterPrimAluguel_udt = value
        End Set
    End Property

    Public Overridable Property NaoDeclaraDimob_udt() As Boolean
        Get
            ' Plain Boolean field: an unset instance reads False.
            Return _NaoDeclaraDimob_udt
        End Get
        Set(ByVal value As Boolean)
            _NaoDeclaraDimob_udt = value
        End Set
    End Property

    Public Overridable Property TipoImovel_Udt() As Byte
        Get
            ' TipoImovel_Udt is non-nullable and reads 0 when unset, while TipoUnidShop_udt and
            ' TipoUnidMultipropriedade_udt are nullable and throw instead.
            Return _TipoImovel_Udt
        End Get
        Set(ByVal value As Byte)
            _TipoImovel_Udt = value
        End Set
    End Property

    Public Overridable Property Descr_udt() As String
        Get
            Return _Descr_udt
        End Get
        Set(ByVal value As String)
            _Descr_udt = value
        End Set
    End Property

    Public Overridable Property QtdeParcPrimAluguel_udt() As Short
        Get
            ' QtdeParcPrimAluguel_udt and PorcPrimAluguel_udt are separate nullable fields;
            ' setting one leaves the other empty, so reading the second afterwards still throws.
            Return _QtdeParcPrimAluguel_udt.Value
        End Get
        Set(ByVal value As Short)
            _QtdeParcPrimAluguel_udt = value
        End Set
    End Property

    Public Overridable Property PorcPrimAluguel_udt() As Double
        Get
            Return _PorcPrimAluguel_udt.Value
        End Get
        Set(ByVal value As Double)
            _PorcPrimAluguel_udt = value
        End Set
    End Property

    Public Overridable Property QtdeAnuncio_udt() As Short
        Get
            Return _QtdeAnuncio_udt.Value
        End Get
        Set(ByVal value As Short)
            _QtdeAnuncio_udt = value
        End Set
    End Property

    Public Overridable Property QtdeQuarto_udt() As Short
        Get
            Return _QtdeQuarto_udt.Value
        End Get
        Set(ByVal value As Short)
            _QtdeQuarto_udt = value
        End Set
    End Property

    Public Overridable Property QtdeSuite_udt() As Short
        Get
            Return _QtdeSuite_udt.Value
        End Get
        Set(ByVal value As Short)
            _QtdeSuite_udt = value
        End Set
    End Property

    Public Overridable Property QtdeGaragem_udt() As Short
        Get
            Return _QtdeGaragem_udt.Value
        End Get
        Set(ByVal value As Short)
            _QtdeGaragem_udt = value
        End Set
    End Property

    Public Overridable Property TipoUnidShop_udt() As Byte
        Get
            ' Throws when unset; the shop measures below, FrenteShop_udt, LarguraShop_udt and
            ' ProfundShop_udt, each need their own set too.
            Return _TipoUnidShop_udt.Value
        End Get
        Set(ByVal value As Byte)
            _TipoUnidShop_udt = value
        End Set
    End Property

    Public Overridable Property NumLojaShop_udt() As String
        Get
            Return _NumLojaShop_udt
        End Get
        Set(ByVal value As String)
            _NumLojaShop_udt = value
        End Set
    End Property

    Public Overridable Property FrenteShop_udt() As Double
        Get
            Return _FrenteShop_udt.Value
        End Get
        Set(ByVal value As Double)
            _FrenteShop_udt = value
        End Set
    End Property

    Public Overridable Property LarguraShop_udt() As Double
        Get
            Return _LarguraShop_udt.Value
        End Get
        Set(ByVal value As Double)
            _LarguraShop_udt = value
        End Set
    End Property

    Public Overridable Property ProfundShop_udt() As Double
        Get
            Return _ProfundShop_udt.Value
        End Get
        Set(ByVal value As Double)
            _ProfundShop_udt = value
        End Set
    End Property

    Public Overridable Property AreaUtilConstruida_udt() As Double
        Get
            Return _AreaUtilConstruida_udt.Value
        End Get
        Set(ByVal value As Double)
            _AreaUtilConstruida_udt = value
        End Set
    End Property

    Public Overridable Property NumFatorLocal_udt() As Int32
        Get
            Return _NumFatorLocal_udt.Value
        End Get
        Set(ByVal value As Int32)
            _NumFatorLocal_udt = value
        End Set
    End Property

    Public Overridable Property DataContrato_udt() As Date
        Get
            ' Throws InvalidOperationException when DataContrato_udt was never set; no default
            ' date is substituted.
            Return _DataContrato_udt.Value
        End Get
        Set(ByVal value As Date)
            _DataContrato_udt = value
        End Set
    End Property

    Public Overridable Property UnidadesCRD_udt() As Double
        Get
            ' UnidadesCRD_udt, ValorM2_udt and PorcentCRD_udt are independent nullable Doubles,
            ' and no member shown here computes one from the others.
            Return _UnidadesCRD_udt.Value
        End Get
        Set(ByVal value As Double)
            _UnidadesCRD_udt = value
        End Set
    End Property

    Public Overridable Property ValorM2_udt() As Double
        Get
            Return _ValorM2_udt.Value
        End Get
        Set(ByVal value As Double)
            _ValorM2_udt = value
        End Set
    End Property

    Public Overridable Property PorcentCRD_udt() As Double
        Get
            Return _PorcentCRD_udt.Value
        End Get
        Set(ByVal value As Double)
            _PorcentCRD_udt = value
        End Set
    End Property

    Public Overridable Property AreaTotalConstruida_udt() As Double
        Get
            ' Non-nullable, so it returns 0.0 when never set, unlike AreaUtilConstruida_udt, which
            ' throws.
            Return _AreaTotalConstruida_udt
        End Get
        Set(ByVal value As Double)
            _AreaTotalConstruida_udt = value
        End Set
    End Property

    Public Overridable Property NumEnd_udt() As String
        Get
            Return _NumEnd_udt
        End Get
        Set(ByVal value As String)
            _NumEnd_udt = value
        End Set
    End Property

    Public Overridable Property AreaTerreno_udt() As Double
        Get
            Return _AreaTerreno_udt
        End Get
        Set(ByVal value As Double)
            _AreaTerreno_udt = value
        End Set
    End Property

    Public Overridable Property QtdeBanheiros_udt() As Short
        Get
            ' Plain Int16 field, so the count reads 0 on an instance where it was never set.
            Return _QtdeBanheiros_udt
        End Get
        Set(ByVal value As Short)
            _QtdeBanheiros_udt = value
        End Set
    End Property

    Public Overridable Property TipoImovelDAI_udt() As String
        Get
            Return _TipoImovelDAI_udt
        End Get
        Set(ByVal value As String)
            _TipoImovelDAI_udt = value
        End Set
    End Property

    Public Overridable Property NumQT_udt() As Int64
        Get
            ' Throws when unset; the value keeps Int64 range from constructor to getter, so long
            ' numbers are not narrowed.
            Return _NumQT_udt.Value
        End Get
        Set(ByVal value As Int64)
            _NumQT_udt = value
        End Set
    End Property

    Public Overridable Property Pavimento_udt() As Short
        Get
            Return _Pavimento_udt.Value
        End Get
        Set(ByVal value As Short)
            _Pavimento_udt = value
        End Set
    End Property

    Public Overridable Property IdentificacaoOnus_udt() As Short
        Get
            Return _IdentificacaoOnus_udt.Value
        End Get
        Set(ByVal value As Short)
            _IdentificacaoOnus_udt = value
        End Set
    End Property

    Public Overridable Property ClassificacaoDirecionamento_udt() As Short
        Get
            Return _ClassificacaoDirecionamento_udt.Value
        End Get
        Set(ByVal value As Short)
            _ClassificacaoDirecionamento_udt = value
        End Set
    End Property

    Public Overridable Property StatusUnidade_udt() As Short
        Get
            Return _StatusUnidade_udt.Value
        End Get
        Set(ByVal value As Short)
            _StatusUnidade_udt = value
        End Set
    End Property

    Public Overridable Property TipoUnidMultipropriedade_udt() As Byte
        Get
            ' Throws when the field is empty, while IndFisica_udt reads the same field without
            ' throwing; code that only needs that flag can use IndFisica_udt on instances where
            ' this value was never set.
            Return _TipoUnidMultipropriedade_udt.Value
        End Get
        Set(ByVal value As Byte)
            ' A value set here takes effect in IndFisica_udt at once, since that property keeps no
            ' copy.
            _TipoUnidMultipropriedade_udt = value
        End Set
    End Property

    Public Overridable Property NumUnidFisica_udt() As Int32
        Get
            ' Throws when NumUnidFisica_udt was never set.
            Return _NumUnidFisica_udt.Value
        End Get
        Set(ByVal value As Int32)
            _NumUnidFisica_udt = value
        End Set
    End Property

    ''' <summary>
    ''' Caches the column-name object so ColumnNames builds it at most once per instance.
    ''' </summary>
    Private crl As _UnidadeDetalhe.UnidadeDetalheColumnNames
    Public Function ColumnNames() As _UnidadeDetalhe.UnidadeDetalheColumnNames
        ' The Nothing check makes creation lazy: the first call builds the object and every later
        ' call returns the same reference.
        If crl Is Nothing Then crl = New _UnidadeDetalhe.UnidadeDetalheColumnNames()
        Return crl
    End Function

    ''' <summary>
    ''' 1 for a physical unit, 0 for a fraction: TipoUnidMultipropriedade_udt 0 is a physical unit and
    ''' 1 a fraction ("1 - Fração"); a unit with no multi-ownership type is a physical one.
    ''' </summary>
    Public ReadOnly Property IndFisica_udt() As Byte
        Get
            ' GetValueOrDefault maps an empty field to 0, so this property never throws. Traces:
            ' empty gives 0 and returns 1; 0 returns 1; 1 returns 0; 2 also returns 0, because any
            ' nonzero byte yields 0. It reads the field rather than TipoUnidMultipropriedade_udt,
            ' whose getter would throw on empty and which a subclass could override.
            Return If(_TipoUnidMultipropriedade_udt.GetValueOrDefault() = 0, CByte(1), CByte(0))
        End Get
    End Property

#End Region ''PublicProperties


End Class
