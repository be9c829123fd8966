' Holds thirty-one values of one record, covering decimal places, tax and interest settings,
' instalments, an NFe key and status, and a second Empresa, Obra and NumProc group. Twenty fields
' are Nullable, but every property exposes a plain type. A setter always stores a present value,
' and a getter on a field that was never set throws InvalidOperationException from Nullable.Value.
' The eleven plain fields, five of them strings, always read without error. The
' thirty-one-argument constructor assigns everything through the Overridable properties.
' ColumnNames supplies a per-instance helper that is created on demand.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._DadosProcParam

''' <summary>
''' AutoDual exposes this type's public members to COM as a dual interface, so the member list forms
''' part of the contract with early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DadosProcParamInfo
    Inherits Info

#Region "Declarations"
    ''' <summary>
    ''' Every field is Protected. Subclasses can inspect HasValue on the Nullable ones, which the
    ''' public properties cannot reveal.
    ''' </summary>
    Protected _Empresa_ProcPar As Int16
    Protected _Obra_ProcPar As String
    Protected _NumProc_ProcPar As Integer
    ''' <summary>
    ''' CasaDecQtde and CasaDecPreco are plain Bytes, so each holds 0 through 255 and reads as 0
    ''' when never set.
    ''' </summary>
    Protected _CasaDecQtde_ProcPar As Byte
    Protected _CasaDecPreco_ProcPar As Byte
    Protected _CodDepartamento_ProcPar As String
    ''' <summary>
    ''' ReterImposto is a Nullable Boolean. Its property can return True or False, but reading it
    ''' before any set throws rather than yielding False.
    ''' </summary>
    Protected _ReterImposto_ProcPar As Nullable(Of Boolean)
    Protected _TipoImposto_ProcPar As Nullable(Of Byte)
    ''' <summary>
    ''' Aliquota, PorcJuro and PorcMulta are Nullable Doubles. Once set, even 0.0 counts as present.
    ''' </summary>
    Protected _Aliquota_ProcPar As Nullable(Of Double)
    Protected _DataBaseImposto_ProcPar As Nullable(Of DateTime)
    Protected _Protocolo_ProcPar As Nullable(Of Integer)
    ''' <summary>
    ''' Adiantamento is a plain Boolean, unlike the other flags here, so it reads False by default
    ''' instead of throwing.
    ''' </summary>
    Protected _Adiantamento_ProcPar As Boolean
    Protected _TipoFolha_ProcPar As Nullable(Of Byte)
    Protected _PorcJuro_ProcPar As Nullable(Of Double)
    Protected _PorcMulta_ProcPar As Nullable(Of Double)
    Protected _TipoJuro_ProcPar As Nullable(Of Byte)
    ''' <summary>
    ''' QtdeParcelas is a plain Integer, so an unset count reads as 0 rather than throwing.
    ''' </summary>
    Protected _QtdeParcelas_ProcPar As Integer
    ''' <summary>
    ''' Retroagir is a Nullable Int16, so any value from -32768 to 32767 can be stored once set.
    ''' </summary>
    Protected _Retroagir_ProcPar As Nullable(Of Int16)
    Protected _NumCsf_ProcPar As Nullable(Of Integer)
    Protected _NumCidPracaPgto_ProcPar As Nullable(Of Integer)
    Protected _ChaveNFe_ProcPar As String
    Protected _StatusNFe_ProcPar As Nullable(Of Byte)
    ''' <summary>
    ''' The three PaiReemb fields mix kinds. The Empresa and NumProc parts are Nullable and their
    ''' getters throw when empty. The Obra part is a String, so it simply reads Nothing when unset.
    ''' </summary>
    Protected _EmpresaProcPaiReemb_ProcPar As Nullable(Of Int16)
    Protected _ObraProcPaiReemb_ProcPar As String
    Protected _NumProcPaiReemb_ProcPar As Nullable(Of Integer)
    Protected _ApropDataPgto_procpar As Nullable(Of Boolean)
    Protected _ObservacaoErro_ProcPar As String
    Protected _NumCimp_procpar As Nullable(Of Integer)
    Protected _MedicaoZero_ProcPar As Nullable(Of Boolean)
    Protected _StatusReemb_ProcPar As Nullable(Of Byte)
    Protected _Frete_ProcPar As Nullable(Of Boolean)

#End Region

#Region "Properties"

    Public Overridable Property Empresa_ProcPar() As Int16
        Get
            Empresa_ProcPar = Me._Empresa_ProcPar
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Obra_ProcPar() As String
        Get
            Obra_ProcPar = Me._Obra_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._Obra_ProcPar = Value
        End Set
    End Property

    Public Overridable Property NumProc_ProcPar() As Integer
        Get
            NumProc_ProcPar = Me._NumProc_ProcPar
        End Get
        Set(ByVal Value As Integer)
            Me._NumProc_ProcPar = Value
        End Set
    End Property

    Public Overridable Property CasaDecQtde_ProcPar() As Byte
        Get
            CasaDecQtde_ProcPar = Me._CasaDecQtde_ProcPar
        End Get
        Set(ByVal Value As Byte)
            Me._CasaDecQtde_ProcPar = Value
        End Set
    End Property

    Public Overridable Property CasaDecPreco_ProcPar() As Byte
        Get
            CasaDecPreco_ProcPar = Me._CasaDecPreco_ProcPar
        End Get
        Set(ByVal Value As Byte)
            Me._CasaDecPreco_ProcPar = Value
        End Set
    End Property

    Public Overridable Property CodDepartamento_ProcPar() As String
        Get
            CodDepartamento_ProcPar = Me._CodDepartamento_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._CodDepartamento_ProcPar = Value
        End Set
    End Property

    Public Overridable Property ReterImposto_ProcPar() As Boolean
        Get
            ' Unwraps with .Value. A Boolean that was never assigned throws here, so absence and
            ' False can be told apart only through the Protected field.
            ReterImposto_ProcPar = Me._ReterImposto_ProcPar.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._ReterImposto_ProcPar = Value
        End Set
    End Property

    Public Overridable Property TipoImposto_ProcPar() As Byte
        Get
            TipoImposto_ProcPar = Me._TipoImposto_ProcPar.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoImposto_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Aliquota_ProcPar() As Double
        Get
            ' Setting, for example, 0.0 here gives a present value of 0.0. Only a field that was
            ' never assigned throws on read.
            Aliquota_ProcPar = Me._Aliquota_ProcPar.Value
        End Get
        Set(ByVal Value As Double)
            Me._Aliquota_ProcPar = Value
        End Set
    End Property

    Public Overridable Property DataBaseImposto_ProcPar() As DateTime
        Get
            ' An unset date throws instead of returning DateTime.MinValue.
            DataBaseImposto_ProcPar = Me._DataBaseImposto_ProcPar.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._DataBaseImposto_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Protocolo_ProcPar() As Integer
        Get
            Protocolo_ProcPar = Me._Protocolo_ProcPar.Value
        End Get
        Set(ByVal Value As Integer)
            Me._Protocolo_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Adiantamento_ProcPar() As Boolean
        Get
            Adiantamento_ProcPar = Me._Adiantamento_ProcPar
        End Get
        Set(ByVal Value As Boolean)
            Me._Adiantamento_ProcPar = Value
        End Set
    End Property

    Public Overridable Property TipoFolha_ProcPar() As Byte
        Get
            TipoFolha_ProcPar = Me._TipoFolha_ProcPar.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoFolha_ProcPar = Value
        End Set
    End Property

    Public Overridable Property PorcJuro_ProcPar() As Double
        Get
            PorcJuro_ProcPar = Me._PorcJuro_ProcPar.Value
        End Get
        Set(ByVal Value As Double)
            Me._PorcJuro_ProcPar = Value
        End Set
    End Property

    Public Overridable Property PorcMulta_ProcPar() As Double
        Get
            PorcMulta_ProcPar = Me._PorcMulta_ProcPar.Value
        End Get
        Set(ByVal Value As Double)
            Me._PorcMulta_ProcPar = Value
        End Set
    End Property

    Public Overridable Property TipoJuro_ProcPar() As Byte
        Get
            TipoJuro_ProcPar = Me._TipoJuro_ProcPar.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoJuro_ProcPar = Value
        End Set
    End Property

    Public Overridable Property QtdeParcelas_ProcPar() As Integer
        Get
            ' Reads the plain field directly, with no unwrap and no exception.
            QtdeParcelas_ProcPar = Me._QtdeParcelas_ProcPar
        End Get
        Set(ByVal Value As Integer)
            Me._QtdeParcelas_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Retroagir_ProcPar() As Int16
        Get
            ' Int16 unwrap. It throws when empty, otherwise returns the stored value unchanged.
            Retroagir_ProcPar = Me._Retroagir_ProcPar.Value
        End Get
        Set(ByVal Value As Int16)
            Me._Retroagir_ProcPar = Value
        End Set
    End Property

    Public Overridable Property NumCsf_ProcPar() As Integer
        Get
            NumCsf_ProcPar = Me._NumCsf_ProcPar.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumCsf_ProcPar = Value
        End Set
    End Property

    Public Overridable Property NumCidPracaPgto_ProcPar() As Integer
        Get
            NumCidPracaPgto_ProcPar = Me._NumCidPracaPgto_ProcPar.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumCidPracaPgto_ProcPar = Value
        End Set
    End Property

    Public Overridable Property ChaveNFe_ProcPar() As String
        Get
            ' ChaveNFe is a String with no Nullable wrapper. An unset key reads as Nothing and
            ' does not throw.
            ChaveNFe_ProcPar = Me._ChaveNFe_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._ChaveNFe_ProcPar = Value
        End Set
    End Property

    Public Overridable Property StatusNFe_ProcPar() As Byte
        Get
            StatusNFe_ProcPar = Me._StatusNFe_ProcPar.Value
        End Get
        Set(ByVal Value As Byte)
            Me._StatusNFe_ProcPar = Value
        End Set
    End Property

    Public Overridable Property EmpresaProcPaiReemb_ProcPar() As Int16
        Get
            ' This part of the PaiReemb group throws when empty, while ObraProcPaiReemb_ProcPar
            ' just returns Nothing.
            EmpresaProcPaiReemb_ProcPar = Me._EmpresaProcPaiReemb_ProcPar.Value
        End Get
        Set(ByVal Value As Int16)
            Me._EmpresaProcPaiReemb_ProcPar = Value
        End Set
    End Property

    Public Overridable Property ObraProcPaiReemb_ProcPar() As String
        Get
            ' A plain String read, so it never throws, even when the neighbouring Nullable
            ' PaiReemb values are empty.
            ObraProcPaiReemb_ProcPar = Me._ObraProcPaiReemb_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._ObraProcPaiReemb_ProcPar = Value
        End Set
    End Property

    Public Overridable Property NumProcPaiReemb_ProcPar() As Integer
        Get
            NumProcPaiReemb_ProcPar = Me._NumProcPaiReemb_ProcPar.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumProcPaiReemb_ProcPar = Value
        End Set
    End Property

    Public Overridable Property ApropDataPgto_procpar() As Boolean
        Get
            ' Another Nullable Boolean. It throws until assigned, and assigning False makes it
            ' present.
            ApropDataPgto_procpar = Me._ApropDataPgto_procpar.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._ApropDataPgto_procpar = Value
        End Set
    End Property

    Public Overridable Property ObservacaoErro_ProcPar() As String
        Get
            ObservacaoErro_ProcPar = Me._ObservacaoErro_ProcPar
        End Get
        Set(ByVal Value As String)
            Me._ObservacaoErro_ProcPar = Value
        End Set
    End Property

    Public Overridable Property NumCimp_procpar() As Integer
        Get
            NumCimp_procpar = Me._NumCimp_procpar.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumCimp_procpar = Value
        End Set
    End Property

    Public Overridable Property MedicaoZero_ProcPar() As Boolean
        Get
            MedicaoZero_ProcPar = Me._MedicaoZero_ProcPar.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._MedicaoZero_ProcPar = Value
        End Set
    End Property

    Public Overridable Property StatusReemb_ProcPar() As Byte
        Get
            ' Nullable Byte unwrap. An unset status throws rather than reading 0.
            StatusReemb_ProcPar = Me._StatusReemb_ProcPar.Value
        End Get
        Set(ByVal Value As Byte)
            Me._StatusReemb_ProcPar = Value
        End Set
    End Property

    Public Overridable Property Frete_ProcPar() As Boolean
        Get
            ' Frete follows the same pattern as the other Nullable flags: readable only after a
            ' set.
            Frete_ProcPar = Me._Frete_ProcPar.Value
        End Get
        Set(ByVal Value As Boolean)
            Me._Frete_ProcPar = Value
        End Set
    End Property


#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves the twenty Nullable fields empty, the five strings Nothing, Adiantamento False and
    ''' the plain numbers 0. Reading any Nullable-backed property before setting it throws.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every Nullable-backed parameter is a plain type, so after this constructor all thirty-one
    ''' properties hold present values and none of the getters throws.
    ''' </summary>
    Public Sub New(ByVal Empresa_ProcPar As Int16, ByVal Obra_ProcPar As String, ByVal NumProc_ProcPar As Integer, ByVal CasaDecQtde_ProcPar As Byte, ByVal CasaDecPreco_ProcPar As Byte, ByVal CodDepartamento_ProcPar As String, ByVal ReterImposto_ProcPar As Boolean, ByVal TipoImposto_ProcPar As Byte, ByVal Aliquota_ProcPar As Double, ByVal DataBaseImposto_ProcPar As DateTime, ByVal Protocolo_ProcPar As Integer, ByVal Adiantamento_ProcPar As Boolean, ByVal TipoFolha_ProcPar As Byte, ByVal PorcJuro_ProcPar As Double, ByVal PorcMulta_ProcPar As Double, ByVal TipoJuro_ProcPar As Byte, ByVal QtdeParcelas_ProcPar As Integer, ByVal Retroagir_ProcPar As Int16, ByVal NumCsf_ProcPar As Integer, ByVal NumCidPracaPgto_ProcPar As Integer, ByVal ChaveNFe_ProcPar As String, ByVal StatusNFe_ProcPar As Byte, ByVal EmpresaProcPaiReemb_ProcPar As Int16, ByVal ObraProcPaiReemb_ProcPar As String, ByVal NumProcPaiReemb_ProcPar As Integer, ByVal ApropDataPgto_procpar As Boolean, ByVal ObservacaoErro_ProcPar As String, ByVal NumCimp_procpar As Integer, ByVal MedicaoZero_ProcPar As Boolean, ByVal StatusReemb_ProcPar As Byte, ByVal Frete_ProcPar As Boolean)
        ' Each assignment goes through an Overridable property, so a derived setter runs here, in
        ' this order, before the derived constructor body.
        Me.Empresa_ProcPar = Empresa_ProcPar
        Me.Obra_ProcPar = Obra_ProcPar
        Me.NumProc_ProcPar = NumProc_ProcPar
        Me.CasaDecQtde_ProcPar = CasaDecQtde_ProcPar
        Me.CasaDecPreco_ProcPar = CasaDecPreco_ProcPar
        Me.CodDepartamento_ProcPar = CodDepartamento_ProcPar
        Me.ReterImposto_ProcPar = ReterImposto_ProcPar
        Me.TipoImposto_ProcPar = TipoImposto_ProcPar
        Me.Aliquota_ProcPar = Aliquota_ProcPar
        Me.DataBaseImposto_ProcPar = DataBaseImposto_ProcPar
        Me.Protocolo_ProcPar = Protocolo_ProcPar
        Me.Adiantamento_ProcPar = Adiantamento_ProcPar
        Me.TipoFolha_ProcPar = TipoFolha_ProcPar
        Me.PorcJuro_ProcPar = PorcJuro_ProcPar
        Me.PorcMulta_ProcPar = PorcMulta_ProcPar
        Me.TipoJuro_ProcPar = TipoJuro_ProcPar
        Me.QtdeParcelas_ProcPar = QtdeParcelas_ProcPar
        Me.Retroagir_ProcPar = Retroagir_ProcPar
        Me.NumCsf_ProcPar = NumCsf_ProcPar
        Me.NumCidPracaPgto_ProcPar = NumCidPracaPgto_ProcPar
        Me.ChaveNFe_ProcPar = ChaveNFe_ProcPar
        Me.StatusNFe_ProcPar = StatusNFe_ProcPar
        Me.EmpresaProcPaiReemb_ProcPar = EmpresaProcPaiReemb_ProcPar
        Me.ObraProcPaiReemb_ProcPar = ObraProcPaiReemb_ProcPar
        Me.NumProcPaiReemb_ProcPar = NumProcPaiReemb_ProcPar
        Me.ApropDataPgto_procpar = ApropDataPgto_procpar
        Me.ObservacaoErro_ProcPar = ObservacaoErro_ProcPar
        Me.NumCimp_procpar = NumCimp_procpar
        Me.MedicaoZero_ProcPar = MedicaoZero_ProcPar
        Me.StatusReemb_ProcPar = StatusReemb_ProcPar
        Me.Frete_ProcPar = Frete_ProcPar
    End Sub

#End Region


#Region "ColumnNames"
    ''' <summary>
    ''' Per-instance cache for the column-name helper. It is Nothing until first requested.
    ''' </summary>
    Private _columnNames As _DadosProcParam.DadosProcParamColumnNames
    Public Function ColumnNames() As DadosProcParamColumnNames
        ' Created lazily on the first call and reused afterwards, so repeated calls on one object
        ' return the same helper.
        If (_columnNames Is Nothing) Then
            _columnNames = New DadosProcParamColumnNames
        End If
        Return _columnNames
    End Function

#End Region

End Class
