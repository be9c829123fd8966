' Holds one computed record as typed, overridable properties, derived from Info and exposed to COM
' through a generated dual interface. The full constructor writes all 26 values through the
' setters; the empty one leaves them for the caller to set. Only the four Antec amounts are backed
' by Nullable fields and throw when read before assignment. The other numeric properties read 0
' and the strings Nothing. ColumnNames lazily builds and caches one
' _ContasReceberCalc.ContasReceberCalcColumnNames per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ContasReceberCalcInfo

    Inherits Info

#Region "Construtores" 

    ''' <summary>
    ''' Leaves the four Antec amounts without a value, so reading any of them before setting it
    ''' raises InvalidOperationException. Every other property reads its type's default.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument is written through its Overridable setter in declaration order. After this
    ''' constructor, all four Nullable-backed amounts hold values and no getter throws.
    ''' </summary>
    Public Sub New(ByVal Empresa_crc As Short _
                   , ByVal Obra_crc As String _
                   , ByVal NumVend_crc As Integer _
                   , ByVal NumParc_crc As Integer _
                   , ByVal Tipo_crc As String _
                   , ByVal NumParcGer_crc As Integer _
                   , ByVal DataCalc_crc As Date _
                   , ByVal ValParcela_crc As Double _
                   , ByVal ValPrincipal_crc As Double _
                   , ByVal ValPrincipalPrice_crc As Double _
                   , ByVal ValJurosComp_crc As Double _
                   , ByVal ValJurosCompPrice_crc As Double _
                   , ByVal ValCorrecao_crc As Double _
                   , ByVal ValJuroAtraso_crc As Double _
                   , ByVal ValMultaAtraso_crc As Double _
                   , ByVal ValCorrecaoAtraso_crc As Double _
                   , ByVal ValDescontoCusta_crc As Double _
                   , ByVal ValDescontoImposto_crc As Double _
                   , ByVal ValTaxaBol_crc As Double _
                   , ByVal ValParcelaAntec_crc As Double _
                   , ByVal ValJurosCompAntec_crc As Double _
                   , ByVal ValJurosCompPriceAntec_crc As Double _
                   , ByVal ValCorrecaoAntec_crc As Double _
                   , ByVal CapJuros_crc As String _
                   , ByVal CapCorrecao_crc As String _
                   , ByVal Cap_crc As String)
        Me.Empresa_crc = Empresa_crc
        Me.Obra_crc = Obra_crc
        Me.NumVend_crc = NumVend_crc
        Me.NumParc_crc = NumParc_crc
        Me.Tipo_crc = Tipo_crc
        Me.NumParcGer_crc = NumParcGer_crc
        Me.DataCalc_crc = DataCalc_crc
        Me.ValParcela_crc = ValParcela_crc
        Me.ValPrincipal_crc = ValPrincipal_crc
        Me.ValPrincipalPrice_crc = ValPrincipalPrice_crc
        Me.ValJurosComp_crc = ValJurosComp_crc
        Me.ValJurosCompPrice_crc = ValJurosCompPrice_crc
        Me.ValCorrecao_crc = ValCorrecao_crc
        Me.ValJuroAtraso_crc = ValJuroAtraso_crc
        Me.ValMultaAtraso_crc = ValMultaAtraso_crc
        Me.ValCorrecaoAtraso_crc = ValCorrecaoAtraso_crc
        Me.ValDescontoCusta_crc = ValDescontoCusta_crc
        Me.ValDescontoImposto_crc = ValDescontoImposto_crc
        Me.ValTaxaBol_crc = ValTaxaBol_crc
        Me.ValParcelaAntec_crc = ValParcelaAntec_crc
        Me.ValJurosCompAntec_crc = ValJurosCompAntec_crc
        Me.ValJurosCompPriceAntec_crc = ValJurosCompPriceAntec_crc
        Me.ValCorrecaoAntec_crc = ValCorrecaoAntec_crc
        Me.CapJuros_crc = CapJuros_crc
        Me.CapCorrecao_crc = CapCorrecao_crc
        Me.Cap_crc = Cap_crc
    End Sub

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Auto-properties with no Nullable guard. If never set, they read 0, Nothing or Date.MinValue
    ''' for DataCalc_crc, so an unset value looks like a real zero.
    ''' </summary>
    Public Overridable Property Empresa_crc() As Short
    Public Overridable Property Obra_crc() As String
    Public Overridable Property NumVend_crc() As Integer
    Public Overridable Property NumParc_crc() As Integer
    Public Overridable Property Tipo_crc() As String
    Public Overridable Property NumParcGer_crc() As Integer
    Public Overridable Property DataCalc_crc() As Date
    Public Overridable Property ValParcela_crc() As Double
    Public Overridable Property ValPrincipal_crc() As Double
    Public Overridable Property ValPrincipalPrice_crc() As Double
    Public Overridable Property ValJurosComp_crc() As Double
    Public Overridable Property ValJurosCompPrice_crc() As Double
    Public Overridable Property ValCorrecao_crc() As Double
    Public Overridable Property ValJuroAtraso_crc() As Double
    Public Overridable Property ValMultaAtraso_crc() As Double
    Public Overridable Property ValCorrecaoAtraso_crc() As Double
    Public Overridable Property ValDescontoCusta_crc() As Double
    Public Overridable Property ValDescontoImposto_crc() As Double
    Public Overridable Property ValTaxaBol_crc() As Double

    ''' <summary>
    ''' Nullable backing field: the getter unwraps it with .Value, so reading before any assignment
    ''' throws rather than returning 0. The same rule holds for the three Antec amounts that follow.
    ''' </summary>
    Private _ValParcelaAntec_crc As Nullable(Of Double)
    Public Overridable Property ValParcelaAntec_crc() As Double
        Get
            Return _ValParcelaAntec_crc.Value
        End Get
        Set(ByVal value As Double)
            _ValParcelaAntec_crc = value
        End Set
    End Property

    Private _ValJurosCompAntec_crc As Nullable(Of Double)
    Public Overridable Property ValJurosCompAntec_crc() As Double
        Get
            Return _ValJurosCompAntec_crc.Value
        End Get
        Set(ByVal value As Double)
            _ValJurosCompAntec_crc = value
        End Set
    End Property

    Private _ValJurosCompPriceAntec_crc As Nullable(Of Double)
    Public Overridable Property ValJurosCompPriceAntec_crc() As Double
        Get
            Return _ValJurosCompPriceAntec_crc.Value
        End Get
        Set(ByVal value As Double)
            _ValJurosCompPriceAntec_crc = value
        End Set
    End Property

    Private _ValCorrecaoAntec_crc As Nullable(Of Double)
    Public Overridable Property ValCorrecaoAntec_crc() As Double
        Get
            Return _ValCorrecaoAntec_crc.Value
        End Get
        Set(ByVal value As Double)
            _ValCorrecaoAntec_crc = value
        End Set
    End Property

    ''' <summary>
    ''' Strings start as Nothing, not an empty string.
    ''' </summary>
    Public Overridable Property CapJuros_crc() As String
    Public Overridable Property CapCorrecao_crc() As String
    Public Overridable Property Cap_crc() As String

#End Region

#Region "ColumnNames"

    Private mColumnNames As _ContasReceberCalc.ContasReceberCalcColumnNames

    ''' <summary>
    ''' Creates the object on the first call and returns that same cached instance on every later
    ''' call for this object. A new ContasReceberCalcInfo starts with its own empty cache.
    ''' </summary>
    Public Function ColumnNames() As _ContasReceberCalc.ContasReceberCalcColumnNames
        If mColumnNames Is Nothing Then
            mColumnNames = New _ContasReceberCalc.ContasReceberCalcColumnNames
        End If
        Return mColumnNames
    End Function

#End Region

End Class
