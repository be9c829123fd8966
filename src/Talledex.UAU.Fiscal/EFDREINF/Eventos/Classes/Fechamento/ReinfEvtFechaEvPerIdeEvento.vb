' Holds four scalar values for one XML element: a period string, two small numeric codes and a
' text value. XmlSerializer writes each one only when its paired XmlIgnore'd ...Specified flag is
' True and sets that flag when it reads the element. The constructor clears all four flags, so
' every value must be opted in explicitly before serialization.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols

Namespace EFDREINF.Eventos.Classes.Fechamento
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtFechaEvPerIdeEvento

    ''' <summary>
    ''' perApur is a plain string, so any period text is written as given, with no date parsing or
    ''' format check.
    ''' </summary>
    Private _perApur As String

    Private _perApurSpecified As Boolean

    ''' <summary>
    ''' Byte restricts tpAmb to 0–255, unlike ReinfEvtExclusaoIdeEvento, which uses UInteger.
    ''' Incoming XML text above 255 cannot be read into it.
    ''' </summary>
    Private _tpAmb As Byte

    Private _tpAmbSpecified As Boolean

    Private _procEmi As Byte

    Private _procEmiSpecified As Boolean

    Private _verProc As String

    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' All four flags start False, so a new instance with values assigned but no flags set still
    ''' serializes as an empty element.
    ''' </summary>
    Public Sub New()
        Me.perApurSpecified = False
        Me.tpAmbSpecified = False
        Me.procEmiSpecified = False
        Me.verProcSpecified = False
    End Sub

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

    Public Property tpAmb() As Byte
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = value
        End Set
    End Property

    Public Property procEmi() As Byte
        Get
            Return Me._procEmi
        End Get
        Set
            Me._procEmi = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set
            Me._procEmiSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' verProc is written verbatim when verProcSpecified is True. A Nothing value with the flag
    ''' True produces no element.
    ''' </summary>
    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set
            Me._verProc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set
            Me._verProcSpecified = value
        End Set
    End Property
End Class
End Namespace
