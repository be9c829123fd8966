' Defines the XML-serializable object tree for one event: a root with two identification children,
' an info branch and an ID attribute, down to an establishment node that holds a nested object.
' Callers build the tree top-down. They assign each child object to its parent property and set
' the matching Specified flag, because XmlSerializer writes a member only while that flag is True,
' and sets the flag when it reads the element. A parent whose flag is False hides its whole
' subtree, whatever its children hold. Every constructor clears its flags, so new objects
' serialize empty.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PrestadorServicos

''' <summary>
''' The root of the tree. Its ideEvento and ideContri properties are typed by classes from the Tipos
''' namespace, not by the ReinfEvtServPrestIdeEvento and ReinfEvtServPrestIdeContri classes declared
''' further down, so edits to those local classes do not change this root's XML.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrest
    Inherits Object
    
    ''' <summary>
    ''' Holds a reference to a shared type; XmlSerializer writes its public members as children of
    ''' an element named ideEvento.
    ''' </summary>
    Private _ideEvento As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoRecibo
    
    Private _ideEventoSpecified As Boolean
    
    Private _ideContri As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
    
    Private _ideContriSpecified As Boolean
    
    Private _infoServPrest As ReinfEvtServPrestInfoServPrest
    
    Private _infoServPrestSpecified As Boolean
    
    ''' <summary>
    ''' Backing text for the id attribute; it has its own presence flag like the element fields.
    ''' </summary>
    Private _id As String
    
    Private _idSpecified As Boolean
    
    ''' <summary>
    ''' Clears the four presence flags; the three child references stay Nothing, so a new root
    ''' serializes with no children and no id attribute.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.ideEventoSpecified = false
        Me.ideContriSpecified = false
        Me.infoServPrestSpecified = false
        Me.idSpecified = false
    End Sub
    
    ''' <summary>
    ''' Assigning an object here is not enough to emit it; ideEventoSpecified must also be True.
    ''' </summary>
    Public Property ideEvento() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoRecibo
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
    
    Public Property ideContri() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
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
    
    ''' <summary>
    ''' Entry point to the info branch; its subtree reaches the XML only while
    ''' infoServPrestSpecified is True, even if deeper flags are set.
    ''' </summary>
    Public Property infoServPrest() As ReinfEvtServPrestInfoServPrest
        Get
            Return Me._infoServPrest
        End Get
        Set
            Me._infoServPrest = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoServPrestSpecified() As Boolean
        Get
            Return Me._infoServPrestSpecified
        End Get
        Set
            Me._infoServPrestSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an attribute of the root element rather than as a child element. The XML Schema
    ''' ID type requires a name, starting with a letter or underscore, with no spaces or colons,
    ''' that is unique within one document.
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
    
    ''' <summary>
    ''' When False, the id attribute is left off entirely, even if id holds text; after reading XML
    ''' that carries the attribute, it is True.
    ''' </summary>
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
''' Holds two fields: an unsigned registration type and its number as text. Each is written only
''' while its own flag is True.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestIdeContri
    Inherits Object
    
    ''' <summary>
    ''' An unsigned 32-bit value, 0 to 4294967295, mapped to the XML Schema unsignedInt type;
    ''' negative input in XML fails to read.
    ''' </summary>
    Private _tpInsc As UInteger
    
    Private _tpInscSpecified As Boolean
    
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    ''' <summary>
    ''' Clears both flags, so neither tpInsc nor nrInsc is written until the caller sets them.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpInscSpecified = false
        Me.nrInscSpecified = false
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
''' Groups six fields of mixed types: unsigned integer, text, date and two bytes. Each field is
''' emitted independently according to its own Specified flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestIdeEvento
    Inherits Object
    
    ''' <summary>
    ''' An unsigned 32-bit value; the default 0 is written only when indRetifSpecified is True.
    ''' </summary>
    Private _indRetif As UInteger
    
    Private _indRetifSpecified As Boolean
    
    Private _nrRecibo As String
    
    Private _nrReciboSpecified As Boolean
    
    ''' <summary>
    ''' No DataType narrows this Date, so XmlSerializer writes it as a full XML date-time with a
    ''' time part, not as a bare date or month.
    ''' </summary>
    Private _perApur As Date
    
    Private _perApurSpecified As Boolean
    
    ''' <summary>
    ''' A Byte, so only 0 to 255 fit; it is written as the XML Schema unsignedByte type.
    ''' </summary>
    Private _tpAmb As Byte
    
    Private _tpAmbSpecified As Boolean
    
    ''' <summary>
    ''' Same byte range and flag rule as tpAmb; a 0 here is only written when procEmiSpecified is
    ''' True.
    ''' </summary>
    Private _procEmi As Byte
    
    Private _procEmiSpecified As Boolean
    
    Private _verProc As String
    
    Private _verProcSpecified As Boolean
    
    ''' <summary>
    ''' Clears all six flags; the Date field keeps its default minimum value and is not written
    ''' until perApurSpecified is set.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.indRetifSpecified = false
        Me.nrReciboSpecified = false
        Me.perApurSpecified = false
        Me.tpAmbSpecified = false
        Me.procEmiSpecified = false
        Me.verProcSpecified = false
    End Sub
    
    Public Property indRetif() As UInteger
        Get
            Return Me._indRetif
        End Get
        Set
            Me._indRetif = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indRetifSpecified() As Boolean
        Get
            Return Me._indRetifSpecified
        End Get
        Set
            Me._indRetifSpecified = value
        End Set
    End Property
    
    Public Property nrRecibo() As String
        Get
            Return Me._nrRecibo
        End Get
        Set
            Me._nrRecibo = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrReciboSpecified() As Boolean
        Get
            Return Me._nrReciboSpecified
        End Get
        Set
            Me._nrReciboSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The value is written with its time and date parts as stored; callers who want only a period
    ''' must still supply a complete Date.
    ''' </summary>
    Public Property perApur() As Date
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
    
    Public Property tpAmb() As Byte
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
    
    Public Property procEmi() As Byte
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
''' A wrapper with a single child; it adds one element level between the root and the establishment
''' node.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestInfoServPrest
    Inherits Object
    
    Private _ideEstabPrest As ReinfEvtServPrestInfoServPrestIdeEstabPrest
    
    Private _ideEstabPrestSpecified As Boolean
    
    ''' <summary>
    ''' Clears the only flag, so an instance assigned to the root still writes an empty
    ''' infoServPrest element until ideEstabPrestSpecified is set.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.ideEstabPrestSpecified = false
    End Sub
    
    Public Property ideEstabPrest() As ReinfEvtServPrestInfoServPrestIdeEstabPrest
        Get
            Return Me._ideEstabPrest
        End Get
        Set
            Me._ideEstabPrest = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEstabPrestSpecified() As Boolean
        Get
            Return Me._ideEstabPrestSpecified
        End Get
        Set
            Me._ideEstabPrestSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Holds an establishment's registration type and number, plus a nested object under ideTomador,
''' each gated by its own flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtServPrestInfoServPrestIdeEstabPrest
    Inherits Object
    
    ''' <summary>
    ''' A Byte limited to 0 to 255 and written as unsignedByte; its 0 default is written only when
    ''' the flag is set.
    ''' </summary>
    Private _tpInscEstabPrest As Byte
    
    Private _tpInscEstabPrestSpecified As Boolean
    
    Private _nrInscEstabPrest As String
    
    Private _nrInscEstabPrestSpecified As Boolean
    
    ''' <summary>
    ''' References a nested object whose public members become children of an ideTomador element.
    ''' </summary>
    Private _ideTomador As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador
    
    Private _ideTomadorSpecified As Boolean
    
    ''' <summary>
    ''' Clears all three flags, so neither the registration fields nor the nested ideTomador element
    ''' is written by default.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpInscEstabPrestSpecified = false
        Me.nrInscEstabPrestSpecified = false
        Me.ideTomadorSpecified = false
    End Sub
    
    Public Property tpInscEstabPrest() As Byte
        Get
            Return Me._tpInscEstabPrest
        End Get
        Set
            Me._tpInscEstabPrest = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscEstabPrestSpecified() As Boolean
        Get
            Return Me._tpInscEstabPrestSpecified
        End Get
        Set
            Me._tpInscEstabPrestSpecified = value
        End Set
    End Property
    
    Public Property nrInscEstabPrest() As String
        Get
            Return Me._nrInscEstabPrest
        End Get
        Set
            Me._nrInscEstabPrest = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscEstabPrestSpecified() As Boolean
        Get
            Return Me._nrInscEstabPrestSpecified
        End Get
        Set
            Me._nrInscEstabPrestSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Example: this nested object appears in the output only when ideTomadorSpecified,
    ''' ideEstabPrestSpecified on the parent wrapper and infoServPrestSpecified on the root are all
    ''' True; if any one of them is False, the element is dropped.
    ''' </summary>
    Public Property ideTomador() As ReinfEvtServPrestInfoServPrestIdeEstabPrestIdeTomador
        Get
            Return Me._ideTomador
        End Get
        Set
            Me._ideTomador = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideTomadorSpecified() As Boolean
        Get
            Return Me._ideTomadorSpecified
        End Get
        Set
            Me._ideTomadorSpecified = value
        End Set
    End Property
End Class

End Namespace
