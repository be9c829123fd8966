' Holds three string values for one XML element. Each string is written by XmlSerializer only when
' its XmlIgnore'd ...Specified flag is True, and the flag is set to True when the element is read
' back. The constructor starts all three flags False. Because every value is a string, nothing
' here converts or checks formats, so the text assigned is exactly the text written.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols

Namespace EFDREINF.Eventos.Classes.Exclusao
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtExclusaoInfoExclusao

    ''' <summary>
    ''' tpEvento is kept as a string, so a code is written exactly as given, with any leading zeros
    ''' or letters intact.
    ''' </summary>
    Private _tpEvento As String

    Private _tpEventoSpecified As Boolean

    Private _nrRecEvt As String

    Private _nrRecEvtSpecified As Boolean

    ''' <summary>
    ''' perApur is a plain string, not a Date, so no period format is checked or converted. This
    ''' differs from dtApuracao in ReinfEvtEspDesportivoIdeEvento, which uses DataType date.
    ''' </summary>
    Private _perApur As String

    Private _perApurSpecified As Boolean

    ''' <summary>
    ''' If all three flags are left False, the element serializes empty even when all three strings
    ''' hold text.
    ''' </summary>
    Public Sub New()
        Me.tpEventoSpecified = False
        Me.nrRecEvtSpecified = False
        Me.perApurSpecified = False
    End Sub

    Public Property tpEvento() As String
        Get
            Return Me._tpEvento
        End Get
        Set
            Me._tpEvento = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpEventoSpecified() As Boolean
        Get
            Return Me._tpEventoSpecified
        End Get
        Set
            Me._tpEventoSpecified = value
        End Set
    End Property

    Public Property nrRecEvt() As String
        Get
            Return Me._nrRecEvt
        End Get
        Set
            Me._nrRecEvt = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrRecEvtSpecified() As Boolean
        Get
            Return Me._nrRecEvtSpecified
        End Get
        Set
            Me._nrRecEvtSpecified = value
        End Set
    End Property

    Public Property perApur() As String
        Get
            Return Me._perApur
        End Get
        Set
            Me._perApur = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property perApurSpecified() As Boolean
        Get
            Return Me._perApurSpecified
        End Get
        Set
            Me._perApurSpecified = value
        End Set
    End Property
End Class
End Namespace
