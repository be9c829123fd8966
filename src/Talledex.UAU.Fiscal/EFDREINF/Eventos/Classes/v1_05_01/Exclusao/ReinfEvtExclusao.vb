' Models an exclusion event for XML serialization. ReinfEvtExclusao is the root: it carries an ID
' attribute and three child elements, namely event identification, contributor identification
' (both typed from Tipos) and the exclusion details in ReinfEvtExclusaoInfoExclusao. Two more
' classes hold contributor and event identification with UInteger codes. Every member follows one
' pairing: the serializer writes a property only when its Specified flag is True, and sets the
' flag when it reads the element. Because every constructor clears the flags, a caller building an
' event must assign each child object and also set its flag; assigning alone produces XML without
' that part.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.v1_05_01.Exclusao

    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtExclusao
        
        ''' <summary>
        ''' Child objects are held by reference and are not created by the constructor, so
        ''' ideEvento, ideContri and infoExclusao stay Nothing until assigned.
        ''' </summary>
        Private _ideEvento As TIdeEvento
        
        Private _ideEventoSpecified As Boolean
        
        Private _ideContri As TIdeContribuinte
        
        Private _ideContriSpecified As Boolean
        
        Private _infoExclusao As ReinfEvtExclusaoInfoExclusao
        
        Private _infoExclusaoSpecified As Boolean
        
        Private _id As String
        
        Private _idSpecified As Boolean
        
        ''' <summary>
        ''' Only the flags are reset and the child references stay Nothing, so a new event
        ''' serializes as a root element with no id attribute and no children.
        ''' </summary>
        Public Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoExclusaoSpecified = False
            Me.idSpecified = False
        End Sub
        
        Public Property ideEvento() As TIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set
                Me._ideEvento = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hidden from XML by XmlIgnore, this flag governs the whole ideEvento subtree: when it is
        ''' False nothing inside that child is written, even if the child object is filled in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set
                Me._ideEventoSpecified = value
            End Set
        End Property
        
        Public Property ideContri() As TIdeContribuinte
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
        
        Public Property infoExclusao() As ReinfEvtExclusaoInfoExclusao
            Get
                Return Me._infoExclusao
            End Get
            Set
                Me._infoExclusao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infoExclusaoSpecified() As Boolean
            Get
                Return Me._infoExclusaoSpecified
            End Get
            Set
                Me._infoExclusaoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute of the root element, typed as xs:ID, rather than as a child
        ''' element; idSpecified decides whether the attribute appears.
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
    ''' Contributor identification pairs a numeric kind with a registration number kept as a String,
    ''' so leading zeros in the number survive serialization.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtExclusaoIdeContri
        
        ''' <summary>
        ''' UInteger holds 0 to 4294967295; a negative value cannot be stored in it.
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
    ''' Event identification with three fields. Unlike the sports-event counterpart, the numeric
    ''' codes here are UInteger, so values above 255 fit.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtExclusaoIdeEvento
        
        Private _tpAmb As UInteger
        
        Private _tpAmbSpecified As Boolean
        
        Private _procEmi As UInteger
        
        Private _procEmiSpecified As Boolean
        
        Private _verProc As String
        
        Private _verProcSpecified As Boolean
        
        ''' <summary>
        ''' All three flags are cleared, so writing this object before any flag is set yields an
        ''' element with no children.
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
    
    ''' <summary>
    ''' Identifies the event being excluded by its type code, receipt number and period, all held as
    ''' Strings with no format enforced in this class.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReinfEvtExclusaoInfoExclusao
        
        ''' <summary>
        ''' Stored verbatim, so the text written is exactly what the caller assigned, whitespace
        ''' included.
        ''' </summary>
        Private _tpEvento As String
        
        Private _tpEventoSpecified As Boolean
        
        Private _nrRecEvt As String
        
        Private _nrRecEvtSpecified As Boolean
        
        ''' <summary>
        ''' perApur is a free String, so any check on the period's format must happen before
        ''' assignment; the class also accepts Nothing.
        ''' </summary>
        Private _perApur As String
        
        Private _perApurSpecified As Boolean
        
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
        
        ''' <summary>
        ''' On deserialization this flag ends True only if a perApur element was present, which lets
        ''' a reader tell a missing period apart from one left at Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
