' Holds one tax-code record as a plain settable object, with twenty-five backing fields each
' exposed through an Overridable property. It is filled either one property at a time after the
' empty constructor, or all at once by the full constructor. Three fields are Nullable but their
' properties are not, so those getters unwrap the stored value and depend on it having been set.
' ColumnNames builds a column-name object from the DAL namespace on first request and returns that
' cached instance on every later call on the same object.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a class interface from the public members in declaration order.
''' Adding, removing or reordering properties therefore changes the interface that early-bound COM
''' clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodigoImpostoInfo
Inherits Info
    ''' <summary>
    ''' Backing fields are Protected, so a derived class can write them directly and bypass any
    ''' override of the matching property setter.
    ''' </summary>
    Protected _NumImp_Cimp As System.Int32
Protected _CodImposto_Cimp As System.String
Protected _Descr_Cimp As System.String
Protected _DataCad_Cimp As System.DateTime
Protected _UsrCad_Cimp As System.String
''' <summary>
''' AtInat_Cimp, RegTributario_Cimp and TipoPgto_Cimp are stored as Byte, so they hold 0 through 255
''' and are never Nothing; no range check is applied here.
''' </summary>
Protected _AtInat_Cimp As System.Byte
Protected _Variacao_Cimp As System.String
Protected _Periodicidade_Cimp As System.String
''' <summary>
''' Nullable lets the field record "never set" apart from 0. The parameterless constructor leaves it
''' empty, and until something is assigned the property getter throws InvalidOperationException.
''' </summary>
Protected _DebitoScpInc_Cimp As System.Nullable(Of System.Byte)
Protected _Num_Cimp As System.Int32
''' <summary>
''' Same Nullable pattern as _DebitoScpInc_Cimp: it stays empty until the property or the full
''' constructor assigns a value.
''' </summary>
Protected _CodFornProc_Cimp As System.Nullable(Of System.Int32)
Protected _NominalProc_Cimp As System.String
Protected _CodTv_Cimp As System.String
Protected _CodigoCMF_Cimp As System.String
Protected _HistLanc_Cimp As System.String
Protected _HistLancPago_Cimp As System.String
Protected _RegTributario_Cimp As System.Byte
Protected _FornProcPrincipal_Cimp As System.Boolean
Protected _TipoPgto_Cimp As System.Byte
Protected _CapImpostoReceita_cimp As System.String
Protected _HistLancTxAdm_Cimp As System.String
''' <summary>
''' Third Nullable field; the public setter only takes an Int32, so only a derived class writing the
''' Protected field directly can empty it again.
''' </summary>
Protected _NumCidade_Cimp As System.Nullable(Of System.Int32)
Protected _EnviarDCTF_Cimp As System.Boolean
Protected _CAPReceitaVenda_cimp As System.String
Protected _HistLancReceitaVenda_cimp As System.String

    ''' <summary>
    ''' Leaves every field at its default. Strings are Nothing, numbers and bytes are 0, booleans
    ''' are False, DataCad_Cimp is DateTime.MinValue, and the three Nullable fields hold no value.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The three Nullable fields arrive as plain Byte or Int32, so an object built here always has
    ''' a value in each and their getters cannot throw. For example, passing CodFornProc_Cimp = 0
    ''' stores a Nullable holding 0, not an empty one.
    ''' </summary>
    Public Sub New( _
                ByVal NumImp_Cimp As System.Int32, _
                ByVal CodImposto_Cimp As System.String, _
                ByVal Descr_Cimp As System.String, _
                ByVal DataCad_Cimp As System.DateTime, _
                ByVal UsrCad_Cimp As System.String, _
                ByVal AtInat_Cimp As System.Byte, _
                ByVal Variacao_Cimp As System.String, _
                ByVal Periodicidade_Cimp As System.String, _
                ByVal DebitoScpInc_Cimp As System.Byte, _
                ByVal Num_Cimp As System.Int32, _
                ByVal CodFornProc_Cimp As System.Int32, _
                ByVal NominalProc_Cimp As System.String, _
                ByVal CodTv_Cimp As System.String, _
                ByVal CodigoCMF_Cimp As System.String, _
                ByVal HistLanc_Cimp As System.String, _
                ByVal HistLancPago_Cimp As System.String, _
                ByVal RegTributario_Cimp As System.Byte, _
                ByVal FornProcPrincipal_Cimp As System.Boolean, _
                ByVal TipoPgto_Cimp As System.Byte, _
                ByVal CapImpostoReceita_cimp As System.String, _
                ByVal HistLancTxAdm_Cimp As System.String, _
                ByVal NumCidade_Cimp As System.Int32, _
                ByVal EnviarDCTF_Cimp As System.Boolean, _
                ByVal CAPReceitaVenda_cimp As System.String, _
                ByVal HistLancReceitaVenda_cimp As System.String)
        ' Assignments go through the Overridable properties rather than the fields. A derived
        ' class's setter overrides therefore run here, before that derived class's own constructor
        ' body has executed.
        Me.NumImp_Cimp = NumImp_Cimp
        Me.CodImposto_Cimp = CodImposto_Cimp
        Me.Descr_Cimp = Descr_Cimp
        Me.DataCad_Cimp = DataCad_Cimp
        Me.UsrCad_Cimp = UsrCad_Cimp
        Me.AtInat_Cimp = AtInat_Cimp
        Me.Variacao_Cimp = Variacao_Cimp
        Me.Periodicidade_Cimp = Periodicidade_Cimp
        Me.DebitoScpInc_Cimp = DebitoScpInc_Cimp
        Me.Num_Cimp = Num_Cimp
        Me.CodFornProc_Cimp = CodFornProc_Cimp
        Me.NominalProc_Cimp = NominalProc_Cimp
        Me.CodTv_Cimp = CodTv_Cimp
        Me.CodigoCMF_Cimp = CodigoCMF_Cimp
        Me.HistLanc_Cimp = HistLanc_Cimp
        Me.HistLancPago_Cimp = HistLancPago_Cimp
        Me.RegTributario_Cimp = RegTributario_Cimp
        Me.FornProcPrincipal_Cimp = FornProcPrincipal_Cimp
        Me.TipoPgto_Cimp = TipoPgto_Cimp
        Me.CapImpostoReceita_cimp = CapImpostoReceita_cimp
        Me.HistLancTxAdm_Cimp = HistLancTxAdm_Cimp
        Me.NumCidade_Cimp = NumCidade_Cimp
        Me.EnviarDCTF_Cimp = EnviarDCTF_Cimp
        Me.CAPReceitaVenda_cimp = CAPReceitaVenda_cimp
        Me.HistLancReceitaVenda_cimp = HistLancReceitaVenda_cimp
    End Sub

Public Overridable Property NumImp_Cimp As System.Int32
Get
Return Me._NumImp_Cimp
End Get
Set
Me._NumImp_Cimp = Value
End Set
End Property

    Public Overridable Property CodImposto_Cimp As System.String
Get
Return Me._CodImposto_Cimp
End Get
Set
Me._CodImposto_Cimp = Value
End Set
End Property

    Public Overridable Property Descr_Cimp As System.String
Get
Return Me._Descr_Cimp
End Get
Set
Me._Descr_Cimp = Value
End Set
End Property

    Public Overridable Property DataCad_Cimp As System.DateTime
Get
Return Me._DataCad_Cimp
End Get
Set
Me._DataCad_Cimp = Value
End Set
End Property

    Public Overridable Property UsrCad_Cimp As System.String
Get
Return Me._UsrCad_Cimp
End Get
Set
Me._UsrCad_Cimp = Value
End Set
End Property

    Public Overridable Property AtInat_Cimp As System.Byte
Get
Return Me._AtInat_Cimp
End Get
Set
Me._AtInat_Cimp = Value
End Set
End Property

    Public Overridable Property Variacao_Cimp As System.String
Get
Return Me._Variacao_Cimp
End Get
Set
Me._Variacao_Cimp = Value
End Set
End Property

    Public Overridable Property Periodicidade_Cimp As System.String
Get
Return Me._Periodicidade_Cimp
End Get
Set
Me._Periodicidade_Cimp = Value
End Set
End Property

    ''' <summary>
    ''' The getter unwraps with .Value, so reading it on an object from the empty constructor before
    ''' any set raises InvalidOperationException. The setter widens the Byte to Nullable(Of Byte),
    ''' so any assigned value, 0 included, counts as present.
    ''' </summary>
    Public Overridable Property DebitoScpInc_Cimp As System.Byte
Get
Return Me._DebitoScpInc_Cimp.Value
End Get
Set
Me._DebitoScpInc_Cimp = value
End Set
End Property

    Public Overridable Property Num_Cimp As System.Int32
Get
Return Me._Num_Cimp
End Get
Set
Me._Num_Cimp = Value
End Set
End Property

    ''' <summary>
    ''' Same unwrap rule: New CodigoImpostoInfo() followed by a read of CodFornProc_Cimp throws,
    ''' while setting it to 42 first makes the read return 42.
    ''' </summary>
    Public Overridable Property CodFornProc_Cimp As System.Int32
Get
Return Me._CodFornProc_Cimp.Value
End Get
Set
Me._CodFornProc_Cimp = value
End Set
End Property

    Public Overridable Property NominalProc_Cimp As System.String
Get
Return Me._NominalProc_Cimp
End Get
Set
Me._NominalProc_Cimp = Value
End Set
End Property

    Public Overridable Property CodTv_Cimp As System.String
Get
Return Me._CodTv_Cimp
End Get
Set
Me._CodTv_Cimp = Value
End Set
End Property

    Public Overridable Property CodigoCMF_Cimp As System.String
Get
Return Me._CodigoCMF_Cimp
End Get
Set
Me._CodigoCMF_Cimp = Value
End Set
End Property

    Public Overridable Property HistLanc_Cimp As System.String
Get
Return Me._HistLanc_Cimp
End Get
Set
Me._HistLanc_Cimp = Value
End Set
End Property

    Public Overridable Property HistLancPago_Cimp As System.String
Get
Return Me._HistLancPago_Cimp
End Get
Set
Me._HistLancPago_Cimp = Value
End Set
End Property

    Public Overridable Property RegTributario_Cimp As System.Byte
Get
Return Me._RegTributario_Cimp
End Get
Set
Me._RegTributario_Cimp = Value
End Set
End Property

    Public Overridable Property FornProcPrincipal_Cimp As System.Boolean
Get
Return Me._FornProcPrincipal_Cimp
End Get
Set
Me._FornProcPrincipal_Cimp = Value
End Set
End Property

    Public Overridable Property TipoPgto_Cimp As System.Byte
Get
Return Me._TipoPgto_Cimp
End Get
Set
Me._TipoPgto_Cimp = Value
End Set
End Property

    Public Overridable Property CapImpostoReceita_cimp As System.String
Get
Return Me._CapImpostoReceita_cimp
End Get
Set
Me._CapImpostoReceita_cimp = Value
End Set
End Property

    Public Overridable Property HistLancTxAdm_Cimp As System.String
Get
Return Me._HistLancTxAdm_Cimp
End Get
Set
Me._HistLancTxAdm_Cimp = Value
End Set
End Property

    Public Overridable Property NumCidade_Cimp As System.Int32
Get
Return Me._NumCidade_Cimp.Value
End Get
Set
Me._NumCidade_Cimp = value
End Set
End Property

    Public Overridable Property EnviarDCTF_Cimp As System.Boolean
Get
Return Me._EnviarDCTF_Cimp
End Get
Set
Me._EnviarDCTF_Cimp = Value
End Set
End Property

    Public Overridable Property CAPReceitaVenda_cimp As System.String
Get
Return Me._CAPReceitaVenda_cimp
End Get
Set
Me._CAPReceitaVenda_cimp = Value
End Set
End Property

    Public Overridable Property HistLancReceitaVenda_cimp As System.String
Get
Return Me._HistLancReceitaVenda_cimp
End Get
Set
Me._HistLancReceitaVenda_cimp = Value
End Set
End Property

    ''' <summary>
    ''' Cache for ColumnNames. It is Private and starts as Nothing, so each object builds its own
    ''' instance on first request.
    ''' </summary>
    Private _colunas As _CodigoImposto.CodigoImpostoColumnNames

    Public Function ColumnNames() As _CodigoImposto.CodigoImpostoColumnNames
        ' Lazy creation: the first call builds the object, and every later call on this instance
        ' returns that same reference.
        If _colunas Is Nothing Then
            _colunas = New _CodigoImposto.CodigoImpostoColumnNames
        End If
        Return _colunas
    End Function
End Class
