' Holds the event-identification block of the CPRB event as plain properties that XmlSerializer
' reads and writes. Each value has a paired Boolean flag named after the value with "Specified"
' added. XmlSerializer writes an element only when its flag is True, and sets the flag to True
' when it reads that element back. Setting a value does not change its flag, so callers must set
' both or the element is silently left out of the XML.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoCPRB

<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtCPRBIdeEvento

    ''' <summary>
    ''' Every field below comes in a value/flag pair, and the flag, not the value, decides whether
    ''' the value reaches the XML: a Byte of 0 with its flag True is still written as 0.
    ''' </summary>
    Private _indRetif As Byte
    Private _indRetifSpecified As Boolean

    ''' <summary>
    ''' For a String the flag still decides output: with nrReciboSpecified False nothing is written
    ''' even when the text is set, and with it True a Nothing value is still left out.
    ''' </summary>
    Private _nrRecibo As String
    Private _nrReciboSpecified As Boolean

    Private _perApur As Date
    Private _perApurSpecified As Boolean

    Private _tpAmb As Byte
    Private _tpAmbSpecified As Boolean

    Private _procEmi As Byte
    Private _procEmiSpecified As Boolean

    Private _verProc As String
    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' Sets all six flags to False, so a new instance serializes with none of these elements.
    ''' Boolean fields already start False, so these lines make that starting state explicit rather
    ''' than change it.
    ''' </summary>
    Public Sub New()
        indRetifSpecified = False
        nrReciboSpecified = False
        perApurSpecified = False
        tpAmbSpecified = False
        procEmiSpecified = False
        verProcSpecified = False
    End Sub

    Public Property indRetif As Byte
        Get
            Return _indRetif
        End Get
        Set(value As Byte)
            _indRetif = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML, while XmlSerializer still finds it by name
    ''' to decide whether indRetif is written; renaming either property breaks that pairing.
    ''' </summary>
    <XmlIgnore>
    Public Property indRetifSpecified As Boolean
        Get
            Return _indRetifSpecified
        End Get
        Set(value As Boolean)
            _indRetifSpecified = value
        End Set
    End Property

    Public Property nrRecibo As String
        Get
            Return _nrRecibo
        End Get
        Set(value As String)
            _nrRecibo = value
        End Set
    End Property

    <XmlIgnore>
    Public Property nrReciboSpecified As Boolean
        Get
            Return _nrReciboSpecified
        End Get
        Set(value As Boolean)
            _nrReciboSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' No DataType is given, so XmlSerializer writes this Date as a full date-time value rather
    ''' than a bare date.
    ''' </summary>
    Public Property perApur As Date
        Get
            Return _perApur
        End Get
        Set(value As Date)
            _perApur = value
        End Set
    End Property

    <XmlIgnore>
    Public Property perApurSpecified As Boolean
        Get
            Return _perApurSpecified
        End Get
        Set(value As Boolean)
            _perApurSpecified = value
        End Set
    End Property

    Public Property tpAmb As Byte
        Get
            Return _tpAmb
        End Get
        Set(value As Byte)
            _tpAmb = value
        End Set
    End Property

    <XmlIgnore>
    Public Property tpAmbSpecified As Boolean
        Get
            Return _tpAmbSpecified
        End Get
        Set(value As Boolean)
            _tpAmbSpecified = value
        End Set
    End Property

    Public Property procEmi As Byte
        Get
            Return _procEmi
        End Get
        Set(value As Byte)
            _procEmi = value
        End Set
    End Property

    <XmlIgnore>
    Public Property procEmiSpecified As Boolean
        Get
            Return _procEmiSpecified
        End Get
        Set(value As Boolean)
            _procEmiSpecified = value
        End Set
    End Property

    Public Property verProc As String
        Get
            Return _verProc
        End Get
        Set(value As String)
            _verProc = value
        End Set
    End Property

    <XmlIgnore>
    Public Property verProcSpecified As Boolean
        Get
            Return _verProcSpecified
        End Get
        Set(value As Boolean)
            _verProcSpecified = value
        End Set
    End Property

End Class


End Namespace
