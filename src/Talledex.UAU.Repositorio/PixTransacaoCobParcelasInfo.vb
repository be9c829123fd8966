' Carries one installment attached to a Pix charge: its own Id_ptcp, the charge's Id_Ptc,
' Obra_Ptcp, NumVend_Ptcp, NumParc_Ptcp, Tipo_Ptcp, NumParcGer_Ptcp, Empresa_Ptcp, due date,
' value, anticipation flag, and optional surcharge and discount. Values live in Protected fields
' behind Overridable properties that only store, with surcharge and discount held as Nullable(Of
' Double). The full constructor sets all thirteen properties, and ColumnNames caches one
' PixTransacaoCobParcelasColumnNames per object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual exposes these members to COM in declaration order, so the layout seen by early-bound
''' COM clients shifts if members are reordered.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PixTransacaoCobParcelasInfo
    Inherits Info
#Region " _Id_ptcp (long) "
    ''' <summary>
    ''' Own identifier of the installment record, separate from Id_Ptc below; both are Long and
    ''' default to 0.
    ''' </summary>
    Protected _Id_ptcp As Long
    Public Overridable Property Id_ptcp() As Long
        Get
            Return _Id_ptcp
        End Get
        Set(ByVal Value As Long)
            _Id_ptcp = Value
        End Set
    End Property
#End Region
#Region " _Id_Ptc (long) "
    ''' <summary>
    ''' Shares name and Long type with PixTransacaoCobInfo.Id_Ptc; nothing here checks that a charge
    ''' with this value exists.
    ''' </summary>
    Protected _Id_Ptc As Long
    ''' <summary>
    ''' Identificação da transação Instantanea
    ''' </summary>    
    Public Overridable Property Id_Ptc() As Long
        Get
            Return _Id_Ptc
        End Get
        Set(ByVal Value As Long)
            _Id_Ptc = Value
        End Set
    End Property
#End Region
#Region " _Obra_Ptcp (string) "
    Protected _Obra_Ptcp As String
    ''' <summary>
    ''' Obra da parcela
    ''' </summary>    
    Public Overridable Property Obra_Ptcp() As String
        Get
            Return _Obra_Ptcp
        End Get
        Set(ByVal Value As String)
            _Obra_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _NumVend_Ptcp (int) "
    Protected _NumVend_Ptcp As Int32
    ''' <summary>
    ''' Numero do venda
    ''' </summary>    
    Public Overridable Property NumVend_Ptcp() As Int32
        Get
            Return _NumVend_Ptcp
        End Get
        Set(ByVal Value As Int32)
            _NumVend_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _NumParc_Ptcp (int) "
    Protected _NumParc_Ptcp As Int32
    ''' <summary>
    ''' Número da parcela
    ''' </summary>    
    Public Overridable Property NumParc_Ptcp() As Int32
        Get
            Return _NumParc_Ptcp
        End Get
        Set(ByVal Value As Int32)
            _NumParc_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _Tipo_Ptcp (string) "
    ''' <summary>
    ''' Any string is accepted, including Nothing, lowercase letters or codes other than R and P.
    ''' </summary>
    Protected _Tipo_Ptcp As String
    ''' <summary>
    ''' Tipo da parcela: R = Recebimento, P = Pagamento
    ''' </summary>    
    Public Overridable Property Tipo_Ptcp() As String
        Get
            Return _Tipo_Ptcp
        End Get
        Set(ByVal Value As String)
            _Tipo_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _NumParcGer_Ptcp (int) "
    Protected _NumParcGer_Ptcp As Int32
    ''' <summary>
    ''' Identificador de Prestação do UAU
    ''' </summary>    
    Public Overridable Property NumParcGer_Ptcp() As Int32
        Get
            Return _NumParcGer_Ptcp
        End Get
        Set(ByVal Value As Int32)
            _NumParcGer_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _Empresa_Ptcp (int) "
    ''' <summary>
    ''' Int32 here, while PixTransacaoCobParcelasPropostaInfo.Empresa_Ptcpp is Short, so copying
    ''' this value there narrows it and raises OverflowException above 32767.
    ''' </summary>
    Protected _Empresa_Ptcp As Int32
    ''' <summary>
    ''' Número da empresa. 
    ''' </summary>    
    Public Overridable Property Empresa_Ptcp() As Int32
        Get
            Return _Empresa_Ptcp
        End Get
        Set(ByVal Value As Int32)
            _Empresa_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _DataVencimento_Ptcp (DateTime) "
    Protected _DataVencimento_Ptcp As DateTime
    ''' <summary>
    ''' Data do vencimento da prestação
    ''' </summary>    
    Public Overridable Property DataVencimento_Ptcp() As DateTime
        Get
            Return _DataVencimento_Ptcp
        End Get
        Set(ByVal Value As DateTime)
            _DataVencimento_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _ValorParcela_Ptcp (double) "
    ''' <summary>
    ''' ValorParcela_Ptcp is a plain Double that reads 0 when unset, unlike the Nullable surcharge
    ''' and discount below.
    ''' </summary>
    Protected _ValorParcela_Ptcp As Double
    ''' <summary>
    ''' Valor da parcela
    ''' </summary>    
    Public Overridable Property ValorParcela_Ptcp() As Double
        Get
            Return _ValorParcela_Ptcp
        End Get
        Set(ByVal Value As Double)
            _ValorParcela_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _Antecipacao_Ptcp (bool) "
    Protected _Antecipacao_Ptcp As Boolean
    ''' <summary>
    ''' indicador se a parcela foi antecipada
    ''' </summary>    
    Public Overridable Property Antecipacao_Ptcp() As Boolean
        Get
            Return _Antecipacao_Ptcp
        End Get
        Set(ByVal Value As Boolean)
            _Antecipacao_Ptcp = Value
        End Set
    End Property
#End Region
#Region " _ValorAcrecimo_Ptcp (double) "
    ''' <summary>
    ''' Nullable field: it stays empty until assigned, and until then the getter's .Value throws
    ''' InvalidOperationException; after ValorAcrecimo_Ptcp = 0 it reads 0.
    ''' </summary>
    Protected _ValorAcrecimo_Ptcp As Double?
    ''' <summary>
    ''' Valor do acréscimo
    ''' </summary>    
    Public Overridable Property ValorAcrecimo_Ptcp() As Double
        Get
            Return _ValorAcrecimo_Ptcp.Value
        End Get
        Set(ByVal Value As Double)
            _ValorAcrecimo_Ptcp = New Double?(Value)
        End Set
    End Property
#End Region
#Region " _ValorDesconto_Ptcp (double) "
    ''' <summary>
    ''' Same rule as the surcharge: read ValorDesconto_Ptcp only after assigning it.
    ''' </summary>
    Protected _ValorDesconto_Ptcp As Double?
    ''' <summary>
    ''' Valor do desconto
    ''' </summary>    
    Public Overridable Property ValorDesconto_Ptcp() As Double
        Get
            Return _ValorDesconto_Ptcp.Value
        End Get
        Set(ByVal Value As Double)
            _ValorDesconto_Ptcp = New Double?(Value)
        End Set
    End Property
#End Region
#Region " Default Constructor "
    ''' <summary>
    ''' Leaves both Nullable fields empty, so ValorAcrecimo_Ptcp and ValorDesconto_Ptcp throw if
    ''' read before being set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region " Full Constructor "
    ''' <summary>
    ''' Routes each argument through its Overridable property, which also fills both Nullable
    ''' fields, so objects built here never throw on those getters.
    ''' </summary>
    Public Sub New(ByVal Id_ptcp As Long, ByVal Id_Ptc As Long, ByVal Obra_Ptcp As String, ByVal NumVend_Ptcp As Int32, ByVal NumParc_Ptcp As Int32, ByVal Tipo_Ptcp As String, ByVal NumParcGer_Ptcp As Int32, ByVal Empresa_Ptcp As Int32, ByVal DataVencimento_Ptcp As DateTime, ByVal ValorParcela_Ptcp As Double, ByVal Antecipacao_Ptcp As Boolean, ByVal ValorAcrecimo_Ptcp As Double, ByVal ValorDesconto_Ptcp As Double)
        Me.Id_ptcp = Id_ptcp
        Me.Id_Ptc = Id_Ptc
        Me.Obra_Ptcp = Obra_Ptcp
        Me.NumVend_Ptcp = NumVend_Ptcp
        Me.NumParc_Ptcp = NumParc_Ptcp
        Me.Tipo_Ptcp = Tipo_Ptcp
        Me.NumParcGer_Ptcp = NumParcGer_Ptcp
        Me.Empresa_Ptcp = Empresa_Ptcp
        Me.DataVencimento_Ptcp = DataVencimento_Ptcp
        Me.ValorParcela_Ptcp = ValorParcela_Ptcp
        Me.Antecipacao_Ptcp = Antecipacao_Ptcp
        Me.ValorAcrecimo_Ptcp = ValorAcrecimo_Ptcp
        Me.ValorDesconto_Ptcp = ValorDesconto_Ptcp
    End Sub
#End Region
#Region " ColumnNames "
    ''' <summary>
    ''' The Static local is kept per object: the first call builds the
    ''' PixTransacaoCobParcelasColumnNames instance and later calls return it.
    ''' </summary>
    Public Function ColumnNames() As _PixTransacaoCobParcelas.PixTransacaoCobParcelasColumnNames
        Static Instance As _PixTransacaoCobParcelas.PixTransacaoCobParcelasColumnNames
        If Instance Is Nothing Then
            Instance = New _PixTransacaoCobParcelas.PixTransacaoCobParcelasColumnNames()
        End If
        Return Instance
    End Function
#End Region

End Class
