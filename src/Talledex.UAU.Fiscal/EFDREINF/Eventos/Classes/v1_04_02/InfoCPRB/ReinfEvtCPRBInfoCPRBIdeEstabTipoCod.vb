' Holds one per-activity entry under an establishment: an activity code, the gross revenue with
' its exclusions and additions, the calculation base, and the computed contribution. It also holds
' two repeated children, adjustment entries and process entries. XmlSerializer writes each value
' only when its "Specified" flag is True and sets the flag when reading. Monetary amounts are
' strings written as given. Nothing here derives vlrBcCPRB or vlrCPRBapur from the revenue
' figures, so any consistency between them is up to the caller.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoCPRB

<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtCPRBInfoCPRBIdeEstabTipoCod

    ''' <summary>
    ''' codAtivEcon is text, so leading zeros and any punctuation in the code pass through
    ''' serialization unchanged.
    ''' </summary>
    Private _codAtivEcon As String
    Private _codAtivEconSpecified As Boolean

    ''' <summary>
    ''' Amount fields are free text: an assigned "1500.00" is written as 1500.00, with no parsing or
    ''' rounding on the way out.
    ''' </summary>
    Private _vlrRecBrutaAtiv As String
    Private _vlrRecBrutaAtivSpecified As Boolean

    Private _vlrExcRecBruta As String
    Private _vlrExcRecBrutaSpecified As Boolean

    Private _vlrAdicRecBruta As String
    Private _vlrAdicRecBrutaSpecified As Boolean

    Private _vlrBcCPRB As String
    Private _vlrBcCPRBSpecified As Boolean

    Private _vlrCPRBapur As String
    Private _vlrCPRBapurSpecified As Boolean

    ''' <summary>
    ''' Both lists are held by reference and start as Nothing; each needs its own flag set to True
    ''' before any of its items are written.
    ''' </summary>
    Private _tipoAjuste As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste)
    Private _tipoAjusteSpecified As Boolean

    Private _infoProc As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc)
    Private _infoProcSpecified As Boolean

    ''' <summary>
    ''' Sets all eight flags to False, leaving a new entry that serializes with no child elements.
    ''' </summary>
    Public Sub New()
        codAtivEconSpecified = False
        vlrRecBrutaAtivSpecified = False
        vlrExcRecBrutaSpecified = False
        vlrAdicRecBrutaSpecified = False
        vlrBcCPRBSpecified = False
        vlrCPRBapurSpecified = False
        tipoAjusteSpecified = False
        infoProcSpecified = False
    End Sub

    Public Property codAtivEcon As String
        Get
            Return _codAtivEcon
        End Get
        Set(value As String)
            _codAtivEcon = value
        End Set
    End Property

    <XmlIgnore>
    Public Property codAtivEconSpecified As Boolean
        Get
            Return _codAtivEconSpecified
        End Get
        Set(value As Boolean)
            _codAtivEconSpecified = value
        End Set
    End Property

    Public Property vlrRecBrutaAtiv As String
        Get
            Return _vlrRecBrutaAtiv
        End Get
        Set(value As String)
            _vlrRecBrutaAtiv = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrRecBrutaAtivSpecified As Boolean
        Get
            Return _vlrRecBrutaAtivSpecified
        End Get
        Set(value As Boolean)
            _vlrRecBrutaAtivSpecified = value
        End Set
    End Property

    Public Property vlrExcRecBruta As String
        Get
            Return _vlrExcRecBruta
        End Get
        Set(value As String)
            _vlrExcRecBruta = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrExcRecBrutaSpecified As Boolean
        Get
            Return _vlrExcRecBrutaSpecified
        End Get
        Set(value As Boolean)
            _vlrExcRecBrutaSpecified = value
        End Set
    End Property

    Public Property vlrAdicRecBruta As String
        Get
            Return _vlrAdicRecBruta
        End Get
        Set(value As String)
            _vlrAdicRecBruta = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrAdicRecBrutaSpecified As Boolean
        Get
            Return _vlrAdicRecBrutaSpecified
        End Get
        Set(value As Boolean)
            _vlrAdicRecBrutaSpecified = value
        End Set
    End Property

    Public Property vlrBcCPRB As String
        Get
            Return _vlrBcCPRB
        End Get
        Set(value As String)
            _vlrBcCPRB = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrBcCPRBSpecified As Boolean
        Get
            Return _vlrBcCPRBSpecified
        End Get
        Set(value As Boolean)
            _vlrBcCPRBSpecified = value
        End Set
    End Property

    Public Property vlrCPRBapur As String
        Get
            Return _vlrCPRBapur
        End Get
        Set(value As String)
            _vlrCPRBapur = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrCPRBapurSpecified As Boolean
        Get
            Return _vlrCPRBapurSpecified
        End Get
        Set(value As Boolean)
            _vlrCPRBapurSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each adjustment becomes a sibling tipoAjuste element inside this tipoCod, in list order,
    ''' with no wrapper: two adjustments give two tipoAjuste elements.
    ''' </summary>
    <XmlElement("tipoAjuste")>
    Public Property tipoAjuste As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste)
        Get
            Return _tipoAjuste
        End Get
        Set(value As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodTipoAjuste))
            _tipoAjuste = value
        End Set
    End Property

    <XmlIgnore>
    Public Property tipoAjusteSpecified As Boolean
        Get
            Return _tipoAjusteSpecified
        End Get
        Set(value As Boolean)
            _tipoAjusteSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Process entries use the same flat layout and are written as repeated infoProc elements
    ''' directly inside this tipoCod.
    ''' </summary>
    <XmlElement("infoProc")>
    Public Property infoProc As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc)
        Get
            Return _infoProc
        End Get
        Set(value As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCodInfoProc))
            _infoProc = value
        End Set
    End Property

    ''' <summary>
    ''' With this False, no infoProc element is written, whatever the list holds; a Nothing or empty
    ''' list writes none either.
    ''' </summary>
    <XmlIgnore>
    Public Property infoProcSpecified As Boolean
        Get
            Return _infoProcSpecified
        End Get
        Set(value As Boolean)
            _infoProcSpecified = value
        End Set
    End Property

End Class


End Namespace
