' Describes, for XmlSerializer, a Reinf root element in the evtReabreEvPer schema namespace that
' holds one event object and an XML digital signature. The event carries an event identification,
' a taxpayer identification and an id attribute. Each of these is paired with a Specified flag
' that XmlSerializer reads to decide whether to write it, and the constructor clears every flag.
' Callers therefore set values and flags together. Two further classes hold registration fields
' and period/environment fields as plain scalars, following the same flag pattern.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.ReaberturaEventoPeriodico

    ''' <summary>
    ''' AnonymousType with the same namespace as XmlRoot makes the serializer emit and expect a
    ''' Reinf root element in that namespace; IsNullable False tells it not to mark the root with
    ''' xsi:nil.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v2_01_02"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v2_01_02", IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Initialized inline, so a new Reinf already has an event object to fill; it has no
        ''' Specified flag, so it is written whenever it is not Nothing.
        ''' </summary>
        Public Property evtReabreEvPer() As ReinfEvtReabreEvPer _
            = New ReinfEvtReabreEvPer()

        ''' <summary>
        ''' The xmldsig namespace puts the signature element beside the event under the same root;
        ''' it starts as Nothing, and in that state XmlSerializer writes no element for it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPer

        ''' <summary>
        ''' Nothing until assigned, and written only when ideEventoSpecified is also True.
        ''' </summary>
        Private _ideEvento As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico

        Private _ideEventoSpecified As Boolean
        Private _ideContri As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte

        Private _ideContriSpecified As Boolean
        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' With all three flags False, a fresh event serializes as an empty evtReabreEvPer element
        ''' with no id attribute until the caller sets them.
        ''' </summary>
        Public Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.idSpecified = False
        End Sub

        Public Property ideEvento() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "ID" maps the attribute to the XML Schema ID type, whose values must be unique
        ''' within a document and must start with a letter or underscore; idSpecified still decides
        ''' whether the attribute is written at all.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the registration type as an unsigned integer and the registration number as a string,
    ''' and both start out omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPerIdeContri

        ''' <summary>
        ''' UInteger defaults to 0, so an unassigned tpInsc would be written as 0 if its flag were
        ''' True; the flag, not the value, decides whether it is present.
        ''' </summary>
        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean
        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        Public Sub New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPerIdeEvento

        ''' <summary>
        ''' A string, so the period is written in whatever format the caller supplies; nothing here
        ''' checks it.
        ''' </summary>
        Private _perApur As String

        Private _perApurSpecified As Boolean
        ''' <summary>
        ''' tpAmb and procEmi are Byte, so they are written as xs:unsignedByte in the range 0 to
        ''' 255, and reading XML with a value such as 300 fails with an error.
        ''' </summary>
        Private _tpAmb As Byte

        Private _tpAmbSpecified As Boolean
        Private _procEmi As Byte

        Private _procEmiSpecified As Boolean
        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' Like the other constructors here, this one starts all four flags False, so none of these
        ''' elements is written by default.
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
            Set(ByVal value As String)
                Me._perApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As Byte)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As Byte)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

End Namespace
