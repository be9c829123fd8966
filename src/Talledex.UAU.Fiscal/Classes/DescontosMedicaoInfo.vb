' Extends DescMedicaoInfo with five further measurement-discount values: rate, amount, contract
' discount type, a tax-on-retention flag and an origin type. Each is a plain property over its own
' private field. Inherited members are left untouched by this class.
Imports Talledex.UAU.Repositorio

Namespace Classes

    <ComClass()> Public Class DescontosMedicaoInfo
        Inherits DescMedicaoInfo

        Private _Taxa_DescI As Double
        Public Property Taxa_DescI() As Double
            Get
                Return _Taxa_DescI
            End Get
            Set(ByVal value As Double)
                _Taxa_DescI = value
            End Set
        End Property

        ''' <summary>
        ''' Valor_DescI is not computed from Taxa_DescI, and both keep whatever was last assigned.
        ''' </summary>
        Private _Valor_DescI As Double
        Public Property Valor_DescI() As Double
            Get
                Return _Valor_DescI
            End Get
            Set(ByVal value As Double)
                _Valor_DescI = value
            End Set
        End Property

        Private _Tipo_DescCon As Integer
        Public Property Tipo_DescCon() As Integer
            Get
                Return _Tipo_DescCon
            End Get
            Set(ByVal value As Integer)
                _Tipo_DescCon = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as an Integer, not a Boolean, so any integer value is accepted.
        ''' </summary>
        Private _GeraTributoSobreRetencao_DescCon As Integer
        Public Property GeraTributoSobreRetencao_DescCon() As Integer
            Get
                Return _GeraTributoSobreRetencao_DescCon
            End Get
            Set(ByVal value As Integer)
                _GeraTributoSobreRetencao_DescCon = value
            End Set
        End Property

        ''' <summary>
        ''' TipoOrigem_DescM accepts any Integer without validation.
        ''' </summary>
        Private _TipoOrigem_DescM As Integer
        Public Property TipoOrigem_DescM() As Integer
            Get
                Return _TipoOrigem_DescM
            End Get
            Set(ByVal value As Integer)
                _TipoOrigem_DescM = value
            End Set
        End Property

    End Class


End Namespace
