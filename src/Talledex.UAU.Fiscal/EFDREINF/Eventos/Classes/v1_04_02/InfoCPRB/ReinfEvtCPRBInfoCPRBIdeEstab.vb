' Describes one establishment in the CPRB event: its registration type and number, three totals,
' and the list of per-activity tipoCod entries under it. Each scalar has a "Specified" flag that
' XmlSerializer checks before writing the value and sets after reading it, and the list has one
' too. Totals are carried as strings, so whatever text a caller assigns is written unchanged and
' no number formatting is applied here.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoCPRB

<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtCPRBInfoCPRBIdeEstab

    ''' <summary>
    ''' UInteger, so the value ranges from 0 to 4294967295; the paired flag decides whether it is
    ''' written at all.
    ''' </summary>
    Private _tpInscEstab As UInteger
    Private _tpInscEstabSpecified As Boolean

    Private _nrInscEstab As String
    Private _nrInscEstabSpecified As Boolean

    ''' <summary>
    ''' The three totals are strings: a value such as "1234,56" or "1234.56" goes out exactly as
    ''' assigned, so the caller controls the decimal separator and precision.
    ''' </summary>
    Private _vlrRecBrutaTotal As String
    Private _vlrRecBrutaTotalSpecified As Boolean

    Private _vlrCPApurTotal As String
    Private _vlrCPApurTotalSpecified As Boolean

    Private _vlrCPRBSuspTotal As String
    Private _vlrCPRBSuspTotalSpecified As Boolean

    ''' <summary>
    ''' The list is held by reference and nothing here creates it, so it stays Nothing until a
    ''' caller or XmlSerializer assigns one.
    ''' </summary>
    Private _tipoCod As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod)
    Private _tipoCodSpecified As Boolean

    ''' <summary>
    ''' Sets all six flags to False, leaving a new establishment that serializes with no child
    ''' elements.
    ''' </summary>
    Public Sub New()
        tpInscEstabSpecified = False
        nrInscEstabSpecified = False
        vlrRecBrutaTotalSpecified = False
        vlrCPApurTotalSpecified = False
        vlrCPRBSuspTotalSpecified = False
        tipoCodSpecified = False
    End Sub

    Public Property tpInscEstab As UInteger
        Get
            Return _tpInscEstab
        End Get
        Set(value As UInteger)
            _tpInscEstab = value
        End Set
    End Property

    <XmlIgnore>
    Public Property tpInscEstabSpecified As Boolean
        Get
            Return _tpInscEstabSpecified
        End Get
        Set(value As Boolean)
            _tpInscEstabSpecified = value
        End Set
    End Property

    Public Property nrInscEstab As String
        Get
            Return _nrInscEstab
        End Get
        Set(value As String)
            _nrInscEstab = value
        End Set
    End Property

    <XmlIgnore>
    Public Property nrInscEstabSpecified As Boolean
        Get
            Return _nrInscEstabSpecified
        End Get
        Set(value As Boolean)
            _nrInscEstabSpecified = value
        End Set
    End Property

    Public Property vlrRecBrutaTotal As String
        Get
            Return _vlrRecBrutaTotal
        End Get
        Set(value As String)
            _vlrRecBrutaTotal = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrRecBrutaTotalSpecified As Boolean
        Get
            Return _vlrRecBrutaTotalSpecified
        End Get
        Set(value As Boolean)
            _vlrRecBrutaTotalSpecified = value
        End Set
    End Property

    Public Property vlrCPApurTotal As String
        Get
            Return _vlrCPApurTotal
        End Get
        Set(value As String)
            _vlrCPApurTotal = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrCPApurTotalSpecified As Boolean
        Get
            Return _vlrCPApurTotalSpecified
        End Get
        Set(value As Boolean)
            _vlrCPApurTotalSpecified = value
        End Set
    End Property

    Public Property vlrCPRBSuspTotal As String
        Get
            Return _vlrCPRBSuspTotal
        End Get
        Set(value As String)
            _vlrCPRBSuspTotal = value
        End Set
    End Property

    <XmlIgnore>
    Public Property vlrCPRBSuspTotalSpecified As Boolean
        Get
            Return _vlrCPRBSuspTotalSpecified
        End Get
        Set(value As Boolean)
            _vlrCPRBSuspTotalSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement places each list item directly under the establishment as a repeated tipoCod
    ''' element with no wrapping element: a list of three entries yields three sibling tipoCod
    ''' elements.
    ''' </summary>
    <XmlElement("tipoCod")>
    Public Property tipoCod As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod)
        Get
            Return _tipoCod
        End Get
        Set(value As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod))
            _tipoCod = value
        End Set
    End Property

    ''' <summary>
    ''' Controls the whole list: with it False no tipoCod elements are written even if the list has
    ''' items, and a Nothing or empty list produces none either.
    ''' </summary>
    <XmlIgnore>
    Public Property tipoCodSpecified As Boolean
        Get
            Return _tipoCodSpecified
        End Get
        Set(value As Boolean)
            _tipoCodSpecified = value
        End Set
    End Property

End Class


End Namespace
