' Models the CPRB information event as XmlSerializer classes. Reinf is the document root in the
' event's schema namespace and holds the event body plus an XML digital-signature element in the
' xmldsig namespace. The body ReinfEvtCPRB and the contributor class use the same ...Specified
' flag pattern: a member is written only while its flag is True, and reading a member sets its
' flag.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.InfoCPRB

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
     Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoCPRB/v1_03_02"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoCPRB/v1_03_02", _
     IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Created by the constructor, so evtCPRB is not Nothing on a new root; it has no Specified
        ''' flag, unlike the members inside it.
        ''' </summary>
        Private _evtCPRB As ReinfEvtCPRB

        ''' <summary>
        ''' Stays Nothing until assigned; the serializer omits a null element, so an unsigned root
        ''' produces no Signature element.
        ''' </summary>
        Private _Signature As Certificado.SignatureType

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' Only the body object is created here; its own flags all start False, so serializing
            ' a new root yields an evtCPRB element with no children and no id.
            Me._evtCPRB = New ReinfEvtCPRB()
        End Sub

        '''<remarks/>
        Public Property evtCPRB() As ReinfEvtCPRB
            Get
                Return Me._evtCPRB
            End Get
            Set(ByVal value As ReinfEvtCPRB)
                ' Replacing the body discards the instance made in the constructor; assigning
                ' Nothing leaves the root without an evtCPRB element when serialized.
                Me._evtCPRB = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(ByVal value As Certificado.SignatureType)
                ' The attribute above places this element in the xmldsig namespace, not in the
                ' root's event namespace.
                Me._Signature = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRB

        ''' <summary>
        ''' The header type here is Tipos.TIdeEventoRecibo, not the periodic header type used by the
        ''' closing event, so code that fills headers must build the matching type.
        ''' </summary>
        Private _ideEvento As Tipos.TIdeEventoRecibo
        Private _ideEventoSpecified As Boolean
        Private _ideContri As Tipos.TIdeContribuinte
        Private _ideContriSpecified As Boolean
        Private _infoCPRB As ReinfEvtCPRBInfoCPRB
        Private _infoCPRBSpecified As Boolean
        ''' <summary>
        ''' Written as an xs:ID attribute, so when idSpecified is True the value must be an XML name
        ''' that starts with a letter or underscore and has no spaces.
        ''' </summary>
        Private _id As String
        Private _idSpecified As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' All four flags start False, so the body serializes empty even after its members are
            ' assigned, until the flags are set too.
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoCPRBSpecified = False
            Me.idSpecified = False
        End Sub

        '''<remarks/>
        Public Property ideEvento() As Tipos.TIdeEventoRecibo
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As Tipos.TIdeEventoRecibo)
                Me._ideEvento = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ideContri() As Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As Tipos.TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property infoCPRB() As ReinfEvtCPRBInfoCPRB
            Get
                Return Me._infoCPRB
            End Get
            Set(ByVal value As ReinfEvtCPRBInfoCPRB)
                ' Stores only the reference; infoCPRBSpecified must also be True for the group to
                ' be written.
                Me._infoCPRB = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoCPRBSpecified() As Boolean
            Get
                Return Me._infoCPRBSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoCPRBSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtCPRBIdeContri

        ''' <summary>
        ''' Starts at 0 as an unsigned value type; tpInscSpecified decides whether that value is
        ''' written.
        ''' </summary>
        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean

        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        '''<remarks/>
        Public Sub New()
            MyBase.New()
            ' Both flags start False.
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                ' Stored as text, so leading zeros are kept; this class does no digit or length
                ' check.
                Me._nrInsc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Set to True when nrInsc is read from a document.
                Me._nrInscSpecified = value
            End Set
        End Property

    End Class

End Namespace
