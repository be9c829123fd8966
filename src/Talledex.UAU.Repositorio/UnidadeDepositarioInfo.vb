' Carries the ten _und values as a property bag of Overridable pass-through properties, set
' individually or all at once by the full constructor. Two of them, PorcDeposito_Und and
' DataCad_und, are stored as nullables but exposed as plain Double and Date, so their getters need
' a prior set or the full constructor, while the rest read as type defaults when unset.
' ColumnNames returns a lazily built, per-instance UnidadeDepositarioColumnNames from the DAL
' namespace.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual gives COM clients a dual interface generated from the public members, so changing the
''' member list or its order changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class UnidadeDepositarioInfo
    Inherits Info

#Region "Property Change - Private Variables"
    Private _Empresa_und As Int16
    Private _Prod_und As Int32
    Private _NumPer_und As Int32
    Private _CodPesUnp_Und As Int32
    Private _CodPes_und As Int32
    ''' <summary>
    ''' Nullable storage behind a Double property: empty on a New() instance, and once set through
    ''' the property it keeps a value, since no member shown here assigns Nothing.
    ''' </summary>
    Private _PorcDeposito_Und As Double?
    Private _UsrCad_und As String
    ''' <summary>
    ''' Same pattern as the percentage above, with a Date property over a nullable DateTime.
    ''' </summary>
    Private _DataCad_und As DateTime?
    Private _TipoRepasse_und As Byte
    Private _PagarImpostoRetidoAdmAluguel_und As Boolean
#End Region

#Region "Constructors"
    ''Construtor padrão
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Because every argument is non-nullable, both nullable fields hold values afterwards; passing
    ''' 0.0, for example, leaves _PorcDeposito_Und with HasValue True and value 0. The assignments
    ''' run through the Overridable setters.
    ''' </summary>
    Public Sub New(ByVal Empresa_und As Short, ByVal Prod_und As System.Int32, ByVal NumPer_und As System.Int32, ByVal CodPesUnp_Und As System.Int32, ByVal CodPes_und As System.Int32, ByVal PorcDeposito_Und As Double, ByVal UsrCad_und As String, ByVal DataCad_und As Date, ByVal TipoRepasse_und As Byte, ByVal PagarImpostoRetidoAdmAluguel_und As Boolean)
        Me.Empresa_und = Empresa_und
        Me.Prod_und = Prod_und
        Me.NumPer_und = NumPer_und
        Me.CodPesUnp_Und = CodPesUnp_Und
        Me.CodPes_und = CodPes_und
        Me.PorcDeposito_Und = PorcDeposito_Und
        Me.UsrCad_und = UsrCad_und
        Me.DataCad_und = DataCad_und
        Me.TipoRepasse_und = TipoRepasse_und
        Me.PagarImpostoRetidoAdmAluguel_und = PagarImpostoRetidoAdmAluguel_und
    End Sub
#End Region

#Region "Public Properties"
    Public Overridable Property Empresa_und() As Int16
        Get
            Return _Empresa_und
        End Get
        Set(ByVal value As Int16)
            _Empresa_und = value
        End Set
    End Property

    Public Overridable Property Prod_und() As Int32
        Get
            Return _Prod_und
        End Get
        Set(ByVal value As Int32)
            _Prod_und = value
        End Set
    End Property

    Public Overridable Property NumPer_und() As Int32
        Get
            Return _NumPer_und
        End Get
        Set(ByVal value As Int32)
            _NumPer_und = value
        End Set
    End Property

    Public Overridable Property CodPesUnp_Und() As Int32
        Get
            Return _CodPesUnp_Und
        End Get
        Set(ByVal value As Int32)
            _CodPesUnp_Und = value
        End Set
    End Property

    Public Overridable Property CodPes_und() As Int32
        Get
            Return _CodPes_und
        End Get
        Set(ByVal value As Int32)
            _CodPes_und = value
        End Set
    End Property

    Public Overridable Property PorcDeposito_Und() As Double
        Get
            ' Throws InvalidOperationException if the field was never set, rather than returning
            ' 0.
            Return _PorcDeposito_Und.Value
        End Get
        Set(ByVal value As Double)
            _PorcDeposito_Und = value
        End Set
    End Property

    Public Overridable Property UsrCad_und() As String
        Get
            Return _UsrCad_und
        End Get
        Set(ByVal value As String)
            _UsrCad_und = value
        End Set
    End Property

    Public Overridable Property DataCad_und() As Date
        Get
            ' Throws InvalidOperationException when unset, instead of returning DateTime's default
            ' value.
            Return _DataCad_und.Value
        End Get
        Set(ByVal value As Date)
            _DataCad_und = value
        End Set
    End Property

    Public Overridable Property TipoRepasse_und() As Byte
        Get
            Return _TipoRepasse_und
        End Get
        Set(ByVal value As Byte)
            _TipoRepasse_und = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean, so an unset instance reads False rather than failing.
    ''' </summary>
    Public Overridable Property PagarImpostoRetidoAdmAluguel_und() As Boolean
        Get
            Return _PagarImpostoRetidoAdmAluguel_und
        End Get
        Set(ByVal value As Boolean)
            _PagarImpostoRetidoAdmAluguel_und = value
        End Set
    End Property

    Private crk As _UnidadeDepositario.UnidadeDepositarioColumnNames
    Public Function ColumnNames() As _UnidadeDepositario.UnidadeDepositarioColumnNames
        ' The first call creates the column-name object and caches it in crk; later calls return
        ' it.
        If crk Is Nothing Then crk = New _UnidadeDepositario.UnidadeDepositarioColumnNames()
        Return crk
    End Function

#End Region


End Class
