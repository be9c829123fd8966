' Holds the detail of one pending approval item as a plain property bag that both COM clients and
' .NET code can read and fill. Each property reads and writes its own private backing field. No
' property validates, converts or cross-checks values, so whatever a caller assigns is returned
' unchanged, including Nothing for strings and negative numbers. No method depends on another, and
' properties can be set in any order.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a dual class interface built from the public members in declaration order, so
''' early-bound COM clients depend on that order; adding, removing or reordering properties changes
''' the interface layout and can break clients compiled against the earlier one.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ItemAprovacaoPendenteDetalhado

    ''' <summary>
    ''' Integer and Double fields start at zero and string fields at the empty string, so a fresh
    ''' item returns "" rather than Nothing for any text property nobody has set.
    ''' </summary>
    Private _Empresa As Integer = 0
    Private _Obra As String = ""
    Private _InsumoPl As String = ""
    Private _DescricaoIns As String = ""
    Private _Composicao As String = ""
    Private _DescricaoComp As String = ""
    Private _Produto As Integer = 0
    Private _DescrProd As String = ""
    Private _Contrato As Integer = 0
    Private _DescrCont As String = ""
    Private _ItemPl As String = ""
    Private _PlMes As String = ""
    Private _G1G2 As Integer = 0
    ''' <summary>
    ''' Planned and monetary amounts are Double with no rounding applied, so sums a caller builds
    ''' from them can show binary error (0.1 + 0.2 gives 0.30000000000000004).
    ''' </summary>
    Private _TotalPlanejado As Double = 0
    Private _SaldoPlanejado As Double = 0
    Private _ValorSiPendenteDisp As Double = 0
    Private _ValorSolicitado As Double = 0
    Private _ValorAprovado As Double = 0
    Private _UsuarioCad As String = ""
    ''' <summary>
    ''' _DataCad has no initializer, so until it is set it holds DateTime's default value
    ''' (MinValue), not the creation time; readers have to treat that value as unset.
    ''' </summary>
    Private _DataCad As DateTime
    ''' <summary>
    ''' _NumIsap also has no initializer, but as an Integer it still starts at zero like the other
    ''' integer fields.
    ''' </summary>
    Private _NumIsap As Integer
    ''' <summary>
    ''' Quantity, coefficient and price each come as a previous, requested and approved triple; the
    ''' class stores the nine values independently and never derives one from another, so keeping
    ''' them consistent is up to whoever fills the object.
    ''' </summary>
    Private _QdadeAnterior As Double = 0
    Private _QdadeSolicitada As Double = 0
    Private _QdadeAprovada As Double = 0
    Private _CoefAnterior As Double = 0
    Private _CoefSolicitado As Double = 0
    Private _CoefAprovado As Double = 0
    Private _PrecoAnterior As Double = 0
    Private _PrecoSolicitado As Double = 0
    Private _PrecoAprovado As Double = 0
    Private _Observacao As String = ""

    ''' <summary>
    ''' Every property is Overridable, so a derived class can replace its getter or setter, and code
    ''' reading through a base-typed reference then gets the override's behaviour.
    ''' </summary>
    Public Overridable Property Empresa() As Integer
        Get
            Return _Empresa
        End Get
        Set(ByVal Value As Integer)
            _Empresa = Value
        End Set
    End Property

    Public Overridable Property Obra() As String
        Get
            Return _Obra
        End Get
        Set(ByVal Value As String)
            _Obra = Value
        End Set
    End Property

    Public Overridable Property InsumoPL() As String
        Get
            Return _InsumoPl
        End Get
        Set(ByVal Value As String)
            _InsumoPl = Value
        End Set
    End Property

    Public Overridable Property DescricaoIns() As String
        Get
            Return _DescricaoIns
        End Get
        Set(ByVal Value As String)
            _DescricaoIns = Value
        End Set
    End Property

    Public Overridable Property Composicao() As String
        Get
            Return _Composicao
        End Get
        Set(ByVal Value As String)
            _Composicao = Value
        End Set
    End Property

    Public Overridable Property DescricaoComp() As String
        Get
            Return _DescricaoComp
        End Get
        Set(ByVal Value As String)
            _DescricaoComp = Value
        End Set
    End Property

    Public Overridable Property Produto() As Integer
        Get
            Return _Produto
        End Get
        Set(ByVal Value As Integer)
            _Produto = Value
        End Set
    End Property

    Public Overridable Property DescrProd() As String
        Get
            Return _DescrProd
        End Get
        Set(ByVal Value As String)
            _DescrProd = Value
        End Set
    End Property

    Public Overridable Property Contrato() As Integer
        Get
            Return _Contrato
        End Get
        Set(ByVal Value As Integer)
            _Contrato = Value
        End Set
    End Property

    Public Overridable Property DescrCont() As String
        Get
            Return _DescrCont
        End Get
        Set(ByVal Value As String)
            _DescrCont = Value
        End Set
    End Property

    Public Overridable Property ItemPl() As String
        Get
            Return _ItemPl
        End Get
        Set(ByVal Value As String)
            _ItemPl = Value
        End Set
    End Property

    Public Overridable Property PlMes() As String
        Get
            Return _PlMes
        End Get
        Set(ByVal Value As String)
            _PlMes = Value
        End Set
    End Property

    ''' <summary>
    ''' G1G2 is a plain Integer with no range check; any value, including zero or a negative one, is
    ''' stored as given.
    ''' </summary>
    Public Overridable Property G1G2() As Integer
        Get
            Return _G1G2
        End Get
        Set(ByVal Value As Integer)
            _G1G2 = Value
        End Set
    End Property

    Public Overridable Property TotalPlanejado() As Double
        Get
            Return _TotalPlanejado
        End Get
        Set(ByVal Value As Double)
            _TotalPlanejado = Value
        End Set
    End Property

    Public Overridable Property SaldoPlanejado() As Double
        Get
            Return _SaldoPlanejado
        End Get
        Set(ByVal Value As Double)
            _SaldoPlanejado = Value
        End Set
    End Property

    ''' <summary>
    ''' ValorSiPendenteDisp, like the other amount properties, is only stored here; nothing in this
    ''' class computes it from TotalPlanejado or SaldoPlanejado.
    ''' </summary>
    Public Overridable Property ValorSiPendenteDisp() As Double
        Get
            Return _ValorSiPendenteDisp
        End Get
        Set(ByVal Value As Double)
            _ValorSiPendenteDisp = Value
        End Set
    End Property

    Public Overridable Property ValorSolicitado() As Double
        Get
            Return _ValorSolicitado
        End Get
        Set(ByVal Value As Double)
            _ValorSolicitado = Value
        End Set
    End Property

    ''' <summary>
    ''' ValorAprovado is not compared with ValorSolicitado or SaldoPlanejado, so an approved amount
    ''' above the requested one or above the remaining balance is kept as given.
    ''' </summary>
    Public Overridable Property ValorAprovado() As Double
        Get
            Return _ValorAprovado
        End Get
        Set(ByVal Value As Double)
            _ValorAprovado = Value
        End Set
    End Property

    Public Overridable Property UsuarioCad() As String
        Get
            Return _UsuarioCad
        End Get
        Set(ByVal Value As String)
            _UsuarioCad = Value
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so the getter returns a copy, and changing that copy does not
    ''' alter the stored _DataCad.
    ''' </summary>
    Public Overridable Property DataCad() As DateTime
        Get
            Return _DataCad
        End Get
        Set(ByVal Value As DateTime)
            _DataCad = Value
        End Set
    End Property

    Public Overridable Property NumIsap() As Integer
        Get
            Return _NumIsap
        End Get
        Set(ByVal Value As Integer)
            _NumIsap = Value
        End Set
    End Property

    Public Overridable Property QdadeAnterior() As Double
        Get
            Return _QdadeAnterior
        End Get
        Set(ByVal Value As Double)
            _QdadeAnterior = Value
        End Set
    End Property

    Public Overridable Property QdadeSolicitada() As Double
        Get
            Return _QdadeSolicitada
        End Get
        Set(ByVal Value As Double)
            _QdadeSolicitada = Value
        End Set
    End Property

    Public Overridable Property QdadeAprovada() As Double
        Get
            Return _QdadeAprovada
        End Get
        Set(ByVal Value As Double)
            _QdadeAprovada = Value
        End Set
    End Property

    Public Overridable Property CoefAnterior() As Double
        Get
            Return _CoefAnterior
        End Get
        Set(ByVal Value As Double)
            _CoefAnterior = Value
        End Set
    End Property

    Public Overridable Property CoefSolicitado() As Double
        Get
            Return _CoefSolicitado
        End Get
        Set(ByVal Value As Double)
            _CoefSolicitado = Value
        End Set
    End Property

    Public Overridable Property CoefAprovado() As Double
        Get
            Return _CoefAprovado
        End Get
        Set(ByVal Value As Double)
            _CoefAprovado = Value
        End Set
    End Property

    Public Overridable Property PrecoAnterior() As Double
        Get
            Return _PrecoAnterior
        End Get
        Set(ByVal Value As Double)
            _PrecoAnterior = Value
        End Set
    End Property

    Public Overridable Property PrecoSolicitado() As Double
        Get
            Return _PrecoSolicitado
        End Get
        Set(ByVal Value As Double)
            _PrecoSolicitado = Value
        End Set
    End Property

    Public Overridable Property PrecoAprovado() As Double
        Get
            Return _PrecoAprovado
        End Get
        Set(ByVal Value As Double)
            _PrecoAprovado = Value
        End Set
    End Property

    Public Overridable Property Observacao() As String
        Get
            Return _Observacao
        End Get
        Set(ByVal Value As String)
            _Observacao = Value
        End Set
    End Property

End Class
