' Holds one Int32 number and eighteen String values as overridable properties on an Info-derived
' class that is exposed to COM. The values arrive either through the nineteen-argument
' constructor, in the same order as the fields, or through the setters after the empty
' constructor. No field is Nullable, and no property checks or transforms its input. Every getter
' therefore returns exactly what was last stored, or 0 and Nothing when nothing was. ColumnNames
' builds one _SecuritizacaoCAP.SecuritizacaoCAPColumnNames per instance on first use and caches
' it.
Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual publishes a dual COM class interface generated from the public members, so COM clients
''' see every property and ColumnNames. Changing those members changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SecuritizacaoCAPInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Leaves NumSec_sca at 0 and all eighteen String fields at Nothing. Callers that need empty
    ''' strings instead must assign them.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument goes through its Overridable property, so a derived class that overrides a
    ''' setter intercepts the value even during construction. String arguments are stored as given,
    ''' with no trimming, length check or Nothing check, so Nothing and an empty string remain
    ''' distinct.
    ''' </summary>
    Public Sub New(ByVal NumSec_sca As System.Int32, ByVal CapPrincipal_sca As System.String, ByVal CapJuros_sca As System.String, ByVal CapCorrecao_sca As System.String, ByVal CapMulta_sca As System.String, ByVal CapJurosAtr_sca As System.String, ByVal CapCorrecaoAtr_sca As System.String, ByVal CapAcrescimo_sca As System.String, ByVal CapDesconto_sca As System.String, ByVal CapDescontoAntec_sca As System.String, ByVal CapTaxaBol_sca As System.String, ByVal CapDescontoCusta_sca As System.String, ByVal CapRepasse_sca As System.String, ByVal CapDescontoCondicional_sca As System.String, ByVal CapPrincipalFluxoPGTO_sca As System.String, ByVal CapJurosFluxoPGTO_sca As System.String, ByVal CapCorrecaoFluxoPGTO_sca As System.String, ByVal CapMultaFluxoPGTO_sca As System.String, ByVal CapJurosAtrFluxoPGTO_sca As System.String)
        MyBase.New()
        Me.NumSec_sca = NumSec_sca
        Me.CapPrincipal_sca = CapPrincipal_sca
        Me.CapJuros_sca = CapJuros_sca
        Me.CapCorrecao_sca = CapCorrecao_sca
        Me.CapMulta_sca = CapMulta_sca
        Me.CapJurosAtr_sca = CapJurosAtr_sca
        Me.CapCorrecaoAtr_sca = CapCorrecaoAtr_sca
        Me.CapAcrescimo_sca = CapAcrescimo_sca
        Me.CapDesconto_sca = CapDesconto_sca
        Me.CapDescontoAntec_sca = CapDescontoAntec_sca
        Me.CapTaxaBol_sca = CapTaxaBol_sca
        Me.CapDescontoCusta_sca = CapDescontoCusta_sca
        Me.CapRepasse_sca = CapRepasse_sca
        Me.CapDescontoCondicional_sca = CapDescontoCondicional_sca
        Me.CapPrincipalFluxoPGTO_sca = CapPrincipalFluxoPGTO_sca
        Me.CapJurosFluxoPGTO_sca = CapJurosFluxoPGTO_sca
        Me.CapCorrecaoFluxoPGTO_sca = CapCorrecaoFluxoPGTO_sca
        Me.CapMultaFluxoPGTO_sca = CapMultaFluxoPGTO_sca
        Me.CapJurosAtrFluxoPGTO_sca = CapJurosAtrFluxoPGTO_sca
    End Sub

    ''' <summary>
    ''' NumSec_sca is the only non-String field, and it defaults to 0 when not assigned.
    ''' </summary>
    Private _NumSec_sca As System.Int32
    ''' <summary>
    ''' Each String field holds whatever reference was last assigned, including Nothing. None is
    ''' compared against the others, so two fields may hold the same value.
    ''' </summary>
    Private _CapPrincipal_sca As System.String
    Private _CapJuros_sca As System.String
    Private _CapCorrecao_sca As System.String
    Private _CapMulta_sca As System.String
    Private _CapJurosAtr_sca As System.String
    Private _CapCorrecaoAtr_sca As System.String
    Private _CapAcrescimo_sca As System.String
    Private _CapDesconto_sca As System.String
    Private _CapDescontoAntec_sca As System.String
    Private _CapTaxaBol_sca As System.String
    Private _CapDescontoCusta_sca As System.String
    Private _CapRepasse_sca As System.String
    Private _CapDescontoCondicional_sca As System.String
    ''' <summary>
    ''' The five FluxoPGTO fields are stored independently from the fields with matching prefixes,
    ''' such as CapPrincipal_sca and CapPrincipalFluxoPGTO_sca. Setting one never updates the other.
    ''' </summary>
    Private _CapPrincipalFluxoPGTO_sca As System.String
    Private _CapJurosFluxoPGTO_sca As System.String
    Private _CapCorrecaoFluxoPGTO_sca As System.String
    Private _CapMultaFluxoPGTO_sca As System.String
    Private _CapJurosAtrFluxoPGTO_sca As System.String

    Public Overridable Property NumSec_sca() As System.Int32
        Get
            Return _NumSec_sca
        End Get
        Set(ByVal Value As System.Int32)
            _NumSec_sca = Value
        End Set
    End Property
    Public Overridable Property CapPrincipal_sca() As System.String
        Get
            Return _CapPrincipal_sca
        End Get
        Set(ByVal Value As System.String)
            _CapPrincipal_sca = Value
        End Set
    End Property
    Public Overridable Property CapJuros_sca() As System.String
        Get
            Return _CapJuros_sca
        End Get
        Set(ByVal Value As System.String)
            _CapJuros_sca = Value
        End Set
    End Property
    Public Overridable Property CapCorrecao_sca() As System.String
        Get
            Return _CapCorrecao_sca
        End Get
        Set(ByVal Value As System.String)
            _CapCorrecao_sca = Value
        End Set
    End Property
    Public Overridable Property CapMulta_sca() As System.String
        Get
            Return _CapMulta_sca
        End Get
        Set(ByVal Value As System.String)
            _CapMulta_sca = Value
        End Set
    End Property
    Public Overridable Property CapJurosAtr_sca() As System.String
        Get
            Return _CapJurosAtr_sca
        End Get
        Set(ByVal Value As System.String)
            _CapJurosAtr_sca = Value
        End Set
    End Property
    Public Overridable Property CapCorrecaoAtr_sca() As System.String
        Get
            Return _CapCorrecaoAtr_sca
        End Get
        Set(ByVal Value As System.String)
            _CapCorrecaoAtr_sca = Value
        End Set
    End Property
    Public Overridable Property CapAcrescimo_sca() As System.String
        Get
            Return _CapAcrescimo_sca
        End Get
        Set(ByVal Value As System.String)
            _CapAcrescimo_sca = Value
        End Set
    End Property
    Public Overridable Property CapDesconto_sca() As System.String
        Get
            Return _CapDesconto_sca
        End Get
        Set(ByVal Value As System.String)
            _CapDesconto_sca = Value
        End Set
    End Property
    Public Overridable Property CapDescontoAntec_sca() As System.String
        Get
            Return _CapDescontoAntec_sca
        End Get
        Set(ByVal Value As System.String)
            _CapDescontoAntec_sca = Value
        End Set
    End Property
    Public Overridable Property CapTaxaBol_sca() As System.String
        Get
            Return _CapTaxaBol_sca
        End Get
        Set(ByVal Value As System.String)
            _CapTaxaBol_sca = Value
        End Set
    End Property
    Public Overridable Property CapDescontoCusta_sca() As System.String
        Get
            Return _CapDescontoCusta_sca
        End Get
        Set(ByVal Value As System.String)
            _CapDescontoCusta_sca = Value
        End Set
    End Property
    Public Overridable Property CapRepasse_sca() As System.String
        Get
            Return _CapRepasse_sca
        End Get
        Set(ByVal Value As System.String)
            _CapRepasse_sca = Value
        End Set
    End Property
    Public Overridable Property CapDescontoCondicional_sca() As System.String
        Get
            Return _CapDescontoCondicional_sca
        End Get
        Set(ByVal Value As System.String)
            _CapDescontoCondicional_sca = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning this property does not touch CapPrincipal_sca, and the constructor sets the two
    ''' from separate arguments.
    ''' </summary>
    Public Overridable Property CapPrincipalFluxoPGTO_sca() As System.String
        Get
            Return _CapPrincipalFluxoPGTO_sca
        End Get
        Set(ByVal Value As System.String)
            _CapPrincipalFluxoPGTO_sca = Value
        End Set
    End Property
    Public Overridable Property CapJurosFluxoPGTO_sca() As System.String
        Get
            Return _CapJurosFluxoPGTO_sca
        End Get
        Set(ByVal Value As System.String)
            _CapJurosFluxoPGTO_sca = Value
        End Set
    End Property
    Public Overridable Property CapCorrecaoFluxoPGTO_sca() As System.String
        Get
            Return _CapCorrecaoFluxoPGTO_sca
        End Get
        Set(ByVal Value As System.String)
            _CapCorrecaoFluxoPGTO_sca = Value
        End Set
    End Property
    Public Overridable Property CapMultaFluxoPGTO_sca() As System.String
        Get
            Return _CapMultaFluxoPGTO_sca
        End Get
        Set(ByVal Value As System.String)
            _CapMultaFluxoPGTO_sca = Value
        End Set
    End Property
    Public Overridable Property CapJurosAtrFluxoPGTO_sca() As System.String
        Get
            Return _CapJurosAtrFluxoPGTO_sca
        End Get
        Set(ByVal Value As System.String)
            _CapJurosAtrFluxoPGTO_sca = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until ColumnNames first runs; neither constructor sets it.
    ''' </summary>
    Dim cob As _SecuritizacaoCAP.SecuritizacaoCAPColumnNames

    ''' <summary>
    ''' Builds the column-names object once per instance on the first call and returns that same
    ''' object afterwards, so repeated calls do not allocate again.
    ''' </summary>
    Public Function ColumnNames() As _SecuritizacaoCAP.SecuritizacaoCAPColumnNames
        If cob Is Nothing Then cob = New _SecuritizacaoCAP.SecuritizacaoCAPColumnNames()
        Return cob
    End Function

End Class
