' Models a period-closing event for XML serialization. ReinfEvtFechaEvPer is the root and carries
' an ID attribute plus four child elements. Two of them, periodic event identification and
' contributor identification, come from the Tipos namespace; the other two are typed
' ReinfEvtFechaEvPerIdeRespInf and ReinfEvtFechaEvPerInfoFech. Two further classes in this
' namespace hold contributor identification and event identification, using UInteger codes and a
' String period. As in the other events, a property is written only when its Specified flag is
' True, the flag is set on read when the element exists, and constructors start every flag at
' False.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.Fechamento

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtFechaEvPer
        
        ''' <summary>
        ''' Typed as the periodic variant of event identification from Tipos, whereas the exclusion
        ''' event's ideEvento uses TIdeEvento.
        ''' </summary>
        Private _ideEvento As Tipos.TIdeEventoPeriodico
        
        Private _ideEventoSpecified As Boolean
        
        Private _ideContri As Tipos.TIdeContribuinte
        
        Private _ideContriSpecified As Boolean
        
        ''' <summary>
        ''' Only the type is declared here; the child object is not created by the constructor and
        ''' stays Nothing until the caller assigns one.
        ''' </summary>
        Private _ideRespInf As ReinfEvtFechaEvPerIdeRespInf
        
        Private _ideRespInfSpecified As Boolean
        
        Private _infoFech As ReinfEvtFechaEvPerInfoFech
        
        Private _infoFechSpecified As Boolean
        
        Private _id As String
        
        Private _idSpecified As Boolean
        
        ''' <summary>
        ''' All five flags are cleared, idSpecified included, so the root's ID attribute is omitted
        ''' until it is explicitly enabled.
        ''' </summary>
        Public Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.ideRespInfSpecified = False
            Me.infoFechSpecified = False
            Me.idSpecified = False
        End Sub
        
        Public Property ideEvento() As Tipos.TIdeEventoPeriodico
            Get
                Return Me._ideEvento
            End Get
            Set
                Me._ideEvento = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set
                Me._ideEventoSpecified = value
            End Set
        End Property
        
        Public Property ideContri() As Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set
                Me._ideContri = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set
                Me._ideContriSpecified = value
            End Set
        End Property
        
        Public Property ideRespInf() As ReinfEvtFechaEvPerIdeRespInf
            Get
                Return Me._ideRespInf
            End Get
            Set
                Me._ideRespInf = value
            End Set
        End Property
        
        ''' <summary>
        ''' Guards the whole ideRespInf subtree: while it is False the responsible-party element is
        ''' dropped entirely, whatever its contents.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideRespInfSpecified() As Boolean
            Get
                Return Me._ideRespInfSpecified
            End Get
            Set
                Me._ideRespInfSpecified = value
            End Set
        End Property
        
        Public Property infoFech() As ReinfEvtFechaEvPerInfoFech
            Get
                Return Me._infoFech
            End Get
            Set
                Me._infoFech = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infoFechSpecified() As Boolean
            Get
                Return Me._infoFechSpecified
            End Get
            Set
                Me._infoFechSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as an attribute named id of type xs:ID on the root element, not as a child
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set
                Me._id = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set
                Me._idSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as ReinfEvtExclusaoIdeContri: a UInteger kind and a String number, each paired
    ''' with its own flag.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtFechaEvPerIdeContri
        
        ''' <summary>
        ''' UInteger range is 0 to 4294967295; negative input cannot be stored.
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
            Set
                Me._tpInsc = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set
                Me._tpInscSpecified = value
            End Set
        End Property
        
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set
                Me._nrInsc = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Event identification that, unlike ReinfEvtExclusaoIdeEvento, also carries perApur as its
    ''' first property.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtFechaEvPerIdeEvento
        
        ''' <summary>
        ''' A String with no format check, so the period text is written exactly as assigned.
        ''' </summary>
        Private _perApur As String
        
        Private _perApurSpecified As Boolean
        
        Private _tpAmb As UInteger
        
        Private _tpAmbSpecified As Boolean
        
        Private _procEmi As UInteger
        
        Private _procEmiSpecified As Boolean
        
        Private _verProc As String
        
        Private _verProcSpecified As Boolean
        
        ''' <summary>
        ''' Four flags are cleared. To write, for example, the period and the environment code, a
        ''' caller must set perApur and tpAmb and also set both of their flags.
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set
                Me._perApurSpecified = value
            End Set
        End Property
        
        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' UInteger; a value of zero is still written when procEmiSpecified is True, because the
        ''' flag, not the value, decides output.
        ''' </summary>
        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set
                Me._procEmi = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        ''' <summary>
        ''' On read the serializer sets this True only when a verProc element is present, so False
        ''' after deserialization means the element was absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
