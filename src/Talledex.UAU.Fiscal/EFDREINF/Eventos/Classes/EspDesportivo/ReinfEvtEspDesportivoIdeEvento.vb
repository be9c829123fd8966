' Holds six scalar values that XmlSerializer writes as child elements of one XML element. Each
' value property is paired with a Boolean ...Specified property. XmlSerializer writes the element
' only when that flag is True, and sets the flag to True when it reads the element back. The
' constructor starts every flag at False, so a caller must set both the value and its flag before
' serializing. A value assigned without its flag is left out of the output without any error.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.EspDesportivo
''' <summary>
''' Serializable lets the private backing fields, flags included, travel through runtime
''' serialization as well as through XmlSerializer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtEspDesportivoIdeEvento

    Private _indRetif As Byte

    Private _indRetifSpecified As Boolean

    Private _nrRecibo As String

    Private _nrReciboSpecified As Boolean

    Private _dtApuracao As Date

    Private _dtApuracaoSpecified As Boolean

    Private _tpAmb As Byte

    Private _tpAmbSpecified As Boolean

    Private _procEmi As Byte

    Private _procEmiSpecified As Boolean

    Private _verProc As String

    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' With all six flags False, a fresh instance serializes as an empty element. For example,
    ''' after setting only indRetif = 1, nothing is written until indRetifSpecified is also set to
    ''' True.
    ''' </summary>
    Public Sub New()
        Me.indRetifSpecified = False
        Me.nrReciboSpecified = False
        Me.dtApuracaoSpecified = False
        Me.tpAmbSpecified = False
        Me.procEmiSpecified = False
        Me.verProcSpecified = False
    End Sub

    Public Property indRetif() As Byte
        Get
            Return Me._indRetif
        End Get
        Set
            Me._indRetif = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML itself, while XmlSerializer still matches the
    ''' ...Specified suffix to indRetif and reads the flag to decide whether indRetif is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property indRetifSpecified() As Boolean
        Get
            Return Me._indRetifSpecified
        End Get
        Set
            Me._indRetifSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing string with nrReciboSpecified True produces no element, so the flag alone does not
    ''' guarantee output for reference-typed values.
    ''' </summary>
    Public Property nrRecibo() As String
        Get
            Return Me._nrRecibo
        End Get
        Set
            Me._nrRecibo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrReciboSpecified() As Boolean
        Get
            Return Me._nrReciboSpecified
        End Get
        Set
            Me._nrReciboSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType date writes only the calendar part, so any time of day stored here is dropped. An
    ''' unset Date with its flag True is still written, as the type's minimum date.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
    Public Property dtApuracao() As Date
        Get
            Return Me._dtApuracao
        End Get
        Set
            Me._dtApuracao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dtApuracaoSpecified() As Boolean
        Get
            Return Me._dtApuracaoSpecified
        End Get
        Set
            Me._dtApuracaoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits tpAmb to 0–255, and incoming XML text outside that range cannot be read into it.
    ''' A value of 0 is written as 0 whenever tpAmbSpecified is True, so 0 does not mean absent;
    ''' only the flag does.
    ''' </summary>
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
