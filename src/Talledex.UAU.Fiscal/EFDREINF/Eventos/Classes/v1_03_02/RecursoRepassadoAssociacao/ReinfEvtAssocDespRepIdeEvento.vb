' Holds the ideEvento fields of the RecursoRepassadoAssociacao event for XML serialization. These
' are indRetif, nrRecibo, the period perApur, and the tpAmb, procEmi and verProc values. As in the
' neighbouring classes, every field has an XmlIgnore flag with the Specified suffix that the
' XmlSerializer looks up by name. A field therefore appears in the output only after its flag is
' set True, and reading XML sets the flag for each element found.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRepassadoAssociacao
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtAssocDespRepIdeEvento

    ''' <summary>
    ''' A Byte limits indRetif, tpAmb and procEmi to 0 to 255. A zero value is still written when
    ''' its flag is True, so leaving the flag False is the only way to omit the element.
    ''' </summary>
    Private _indRetif As Byte

    Private _indRetifSpecified As Boolean

    ''' <summary>
    ''' While nrReciboSpecified stays False, the nrRecibo element is omitted even if text has been
    ''' assigned.
    ''' </summary>
    Private _nrRecibo As String

    Private _nrReciboSpecified As Boolean

    ''' <summary>
    ''' No DataType is given on this property, so the XmlSerializer writes perApur in its default
    ''' xs:dateTime text, including a time-of-day part, rather than as a bare year and month.
    ''' </summary>
    Private _perApur As Date

    Private _perApurSpecified As Boolean

    Private _tpAmb As Byte

    Private _tpAmbSpecified As Boolean

    Private _procEmi As Byte

    Private _procEmiSpecified As Boolean

    Private _verProc As String

    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' Resetting each flag to False, which is already the Boolean default, means a new instance
    ''' writes no child elements until each one is flagged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.indRetifSpecified = False
        Me.nrReciboSpecified = False
        Me.perApurSpecified = False
        Me.tpAmbSpecified = False
        Me.procEmiSpecified = False
        Me.verProcSpecified = False
    End Sub

    Public Property indRetif() As Byte
        Get
            Return Me._indRetif
        End Get
        Set(value As Byte)
            Me._indRetif = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property indRetifSpecified() As Boolean
        Get
            Return Me._indRetifSpecified
        End Get
        Set(value As Boolean)
            Me._indRetifSpecified = value
        End Set
    End Property

    Public Property nrRecibo() As String
        Get
            Return Me._nrRecibo
        End Get
        Set(value As String)
            Me._nrRecibo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrReciboSpecified() As Boolean
        Get
            Return Me._nrReciboSpecified
        End Get
        Set(value As Boolean)
            Me._nrReciboSpecified = value
        End Set
    End Property

    Public Property perApur() As Date
        Get
            Return Me._perApur
        End Get
        Set(value As Date)
            Me._perApur = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property perApurSpecified() As Boolean
        Get
            Return Me._perApurSpecified
        End Get
        Set(value As Boolean)
            Me._perApurSpecified = value
        End Set
    End Property

    Public Property tpAmb() As Byte
        Get
            Return Me._tpAmb
        End Get
        Set(value As Byte)
            Me._tpAmb = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set(value As Boolean)
            Me._tpAmbSpecified = value
        End Set
    End Property

    Public Property procEmi() As Byte
        Get
            Return Me._procEmi
        End Get
        Set(value As Byte)
            Me._procEmi = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set(value As Boolean)
            Me._procEmiSpecified = value
        End Set
    End Property

    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set(value As String)
            Me._verProc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set(value As Boolean)
            Me._verProcSpecified = value
        End Set
    End Property

End Class

End Namespace
