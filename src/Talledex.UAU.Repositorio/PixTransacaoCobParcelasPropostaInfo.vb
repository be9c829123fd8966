' Carries one installment of a proposal tied to a Pix charge: Id_Ptcpp, the charge identifier
' IdPtc_Ptcpp, NumProp_Ptcpp, NumParc_Ptcpp, Tipo_Ptcpp, NumParcGer_Ptcpp, Empresa_Ptcpp, due
' date, gross value, anticipation flag, and optional surcharge and discount. It follows
' PixTransacaoCobParcelasInfo, but has NumProp_Ptcpp in place of Obra and sale number, types
' Empresa_Ptcpp as Short and names the surcharge ValorAcrescimo_Ptcpp. Protected fields sit behind
' Overridable properties; the full constructor sets all twelve, and ColumnNames caches one
' PixTransacaoCobParcelasPropostaColumnNames per object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual publishes the public members to COM in declaration order, so reordering them changes
''' the interface early-bound clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PixTransacaoCobParcelasPropostaInfo
    Inherits Info
#Region " _Id_Ptcpp (long) "
    Protected _Id_Ptcpp As Long
    ''' <summary>
    ''' Identificação da Parcela da transação Cob Instantânea
    ''' </summary>    
    Public Overridable Property Id_Ptcpp() As Long
        Get
            Return _Id_Ptcpp
        End Get
        Set(ByVal Value As Long)
            _Id_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _IdPtc_Ptcpp (long) "
    ''' <summary>
    ''' Named IdPtc_Ptcpp rather than Id_Ptc as in PixTransacaoCobParcelasInfo, so code copying
    ''' between the two classes must map this member explicitly.
    ''' </summary>
    Protected _IdPtc_Ptcpp As Long
    ''' <summary>
    ''' Identificação da Transação Cob Instantânea
    ''' </summary>    
    Public Overridable Property IdPtc_Ptcpp() As Long
        Get
            Return _IdPtc_Ptcpp
        End Get
        Set(ByVal Value As Long)
            _IdPtc_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _NumProp_Ptcpp (int) "
    ''' <summary>
    ''' NumProp_Ptcpp and NumParc_Ptcpp are Int32 with no range check; 0 is both the default and a
    ''' storable value.
    ''' </summary>
    Protected _NumProp_Ptcpp As Int32
    Public Overridable Property NumProp_Ptcpp() As Int32
        Get
            Return _NumProp_Ptcpp
        End Get
        Set(ByVal Value As Int32)
            _NumProp_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _NumParc_Ptcpp (int) "
    Protected _NumParc_Ptcpp As Int32
    Public Overridable Property NumParc_Ptcpp() As Int32
        Get
            Return _NumParc_Ptcpp
        End Get
        Set(ByVal Value As Int32)
            _NumParc_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _Tipo_Ptcpp (string) "
    ''' <summary>
    ''' Any string is stored, not only R or P.
    ''' </summary>
    Protected _Tipo_Ptcpp As String
    ''' <summary>
    ''' Tipo da parcela: R = Recebimento, P = Pagamento
    ''' </summary>    
    Public Overridable Property Tipo_Ptcpp() As String
        Get
            Return _Tipo_Ptcpp
        End Get
        Set(ByVal Value As String)
            _Tipo_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _NumParcGer_Ptcpp (int) "
    Protected _NumParcGer_Ptcpp As Int32
    ''' <summary>
    ''' Identificação da parcela no UAU
    ''' </summary>    
    Public Overridable Property NumParcGer_Ptcpp() As Int32
        Get
            Return _NumParcGer_Ptcpp
        End Get
        Set(ByVal Value As Int32)
            _NumParcGer_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _Empresa_Ptcpp (short) "
    ''' <summary>
    ''' Short, so values from Int32 company fields such as PixTransacaoCobParcelasInfo.Empresa_Ptcp
    ''' above 32767 raise OverflowException when converted in.
    ''' </summary>
    Protected _Empresa_Ptcpp As Short
    Public Overridable Property Empresa_Ptcpp() As Short
        Get
            Return _Empresa_Ptcpp
        End Get
        Set(ByVal Value As Short)
            _Empresa_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _DataVencimento_Ptcpp (DateTime) "
    Protected _DataVencimento_Ptcpp As DateTime
    ''' <summary>
    ''' Data de vencimento da Parcela
    ''' </summary>    
    Public Overridable Property DataVencimento_Ptcpp() As DateTime
        Get
            Return _DataVencimento_Ptcpp
        End Get
        Set(ByVal Value As DateTime)
            _DataVencimento_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _ValorParcela_Ptcpp (double) "
    ''' <summary>
    ''' Gross installment value, a plain Double that reads 0 when unset; no net value combining
    ''' surcharge and discount is computed here.
    ''' </summary>
    Protected _ValorParcela_Ptcpp As Double
    ''' <summary>
    ''' Valor bruto da parcela
    ''' </summary>    
    Public Overridable Property ValorParcela_Ptcpp() As Double
        Get
            Return _ValorParcela_Ptcpp
        End Get
        Set(ByVal Value As Double)
            _ValorParcela_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _Antecipacao_Ptcpp (bool) "
    ''' <summary>
    ''' Defaults to False, the same as an explicitly assigned False.
    ''' </summary>
    Protected _Antecipacao_Ptcpp As Boolean
    ''' <summary>
    ''' Antecipação da parcela
    ''' </summary>    
    Public Overridable Property Antecipacao_Ptcpp() As Boolean
        Get
            Return _Antecipacao_Ptcpp
        End Get
        Set(ByVal Value As Boolean)
            _Antecipacao_Ptcpp = Value
        End Set
    End Property
#End Region
#Region " _ValorAcrescimo_Ptcpp (double) "
    ''' <summary>
    ''' Nullable: empty until the setter runs, and the getter's .Value throws
    ''' InvalidOperationException while empty.
    ''' </summary>
    Protected _ValorAcrescimo_Ptcpp As Double?
    ''' <summary>
    ''' Valor do Acréscimo concedido
    ''' </summary>    
    Public Overridable Property ValorAcrescimo_Ptcpp() As Double
        Get
            Return _ValorAcrescimo_Ptcpp.Value
        End Get
        Set(ByVal Value As Double)
            _ValorAcrescimo_Ptcpp = New Double?(Value)
        End Set
    End Property
#End Region
#Region " _ValorDesconto_Ptcpp (double) "
    ''' <summary>
    ''' Same rule for the discount: assign it before reading.
    ''' </summary>
    Protected _ValorDesconto_Ptcpp As Double?
    ''' <summary>
    ''' Valor do desconto concedido
    ''' </summary>    
    Public Overridable Property ValorDesconto_Ptcpp() As Double
        Get
            Return _ValorDesconto_Ptcpp.Value
        End Get
        Set(ByVal Value As Double)
            _ValorDesconto_Ptcpp = New Double?(Value)
        End Set
    End Property
#End Region
#Region " Default Constructor "
    ''' <summary>
    ''' Leaves both Nullable values empty, so their getters throw until set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region " Full Constructor "
    ''' <summary>
    ''' Assigns through the Overridable properties, so derived overrides run and both Nullable
    ''' fields end up filled, even for 0.
    ''' </summary>
    Public Sub New(ByVal Id_Ptcpp As Long, ByVal IdPtc_Ptcpp As Long, ByVal NumProp_Ptcpp As Int32, ByVal NumParc_Ptcpp As Int32, ByVal Tipo_Ptcpp As String, ByVal NumParcGer_Ptcpp As Int32, ByVal Empresa_Ptcpp As Short, ByVal DataVencimento_Ptcpp As DateTime, ByVal ValorParcela_Ptcpp As Double, ByVal Antecipacao_Ptcpp As Boolean, ByVal ValorAcrescimo_Ptcpp As Double, ByVal ValorDesconto_Ptcpp As Double)
        Me.Id_Ptcpp = Id_Ptcpp
        Me.IdPtc_Ptcpp = IdPtc_Ptcpp
        Me.NumProp_Ptcpp = NumProp_Ptcpp
        Me.NumParc_Ptcpp = NumParc_Ptcpp
        Me.Tipo_Ptcpp = Tipo_Ptcpp
        Me.NumParcGer_Ptcpp = NumParcGer_Ptcpp
        Me.Empresa_Ptcpp = Empresa_Ptcpp
        Me.DataVencimento_Ptcpp = DataVencimento_Ptcpp
        Me.ValorParcela_Ptcpp = ValorParcela_Ptcpp
        Me.Antecipacao_Ptcpp = Antecipacao_Ptcpp
        Me.ValorAcrescimo_Ptcpp = ValorAcrescimo_Ptcpp
        Me.ValorDesconto_Ptcpp = ValorDesconto_Ptcpp
    End Sub
#End Region
#Region " ColumnNames "
    ''' <summary>
    ''' Returns a per-object cached column-name holder, created on the first call and reused
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _PixTransacaoCobParcelasProposta.PixTransacaoCobParcelasPropostaColumnNames
        Static Instance As _PixTransacaoCobParcelasProposta.PixTransacaoCobParcelasPropostaColumnNames
        If Instance Is Nothing Then
            Instance = New _PixTransacaoCobParcelasProposta.PixTransacaoCobParcelasPropostaColumnNames()
        End If
        Return Instance
    End Function
#End Region

End Class
