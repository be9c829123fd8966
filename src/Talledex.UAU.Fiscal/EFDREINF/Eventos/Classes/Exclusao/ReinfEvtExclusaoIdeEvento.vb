' Holds three scalar values for one XML element, following the pattern used across these classes:
' a value property plus an XmlIgnore'd ...Specified flag that XmlSerializer reads before writing
' and sets when reading. The constructor clears all three flags, so nothing is written until the
' caller opts each value in.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols

Namespace EFDREINF.Eventos.Classes.Exclusao
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtExclusaoIdeEvento

    ''' <summary>
    ''' This class uses UInteger for tpAmb and procEmi, whereas ReinfEvtEspDesportivoIdeEvento and
    ''' ReinfEvtFechaEvPerIdeEvento use Byte for them. A value such as 2 produces the same XML text
    ''' in every case, but this class also accepts numbers above 255.
    ''' </summary>
    Private _tpAmb As UInteger

    Private _tpAmbSpecified As Boolean

    Private _procEmi As UInteger

    Private _procEmiSpecified As Boolean

    Private _verProc As String

    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' Resetting the flags here means an object reused from a deserialized document keeps its
    ''' flags, while a new one starts with none set.
    ''' </summary>
    Public Sub New()
        Me.tpAmbSpecified = False
        Me.procEmiSpecified = False
        Me.verProcSpecified = False
    End Sub

    Public Property tpAmb() As UInteger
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

    Public Property procEmi() As UInteger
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
    ''' verProc is written verbatim, with no length or content check in this class.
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
