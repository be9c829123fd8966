' Serializes one rodoInfANTTValePedDisp item, held in the disp array of rodoInfANTTValePed, with
' XmlSerializer. Each value sits beside a Specified flag that the serializer reads to decide
' whether the element is written, and sets to True on reading it. CNPJForn, CNPJPg, CPFPg, nCompra
' and vValePed are strings passed through unchanged, and tpValePed is an enum. ItemElementName
' holds an ItemChoiceType1 value but is marked XmlIgnore, so it never appears in the XML. The
' constructors set all seven flags together, either False or to the given argument.
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
Public Class rodoInfANTTValePedDisp
    
    ''' <summary>
    ''' Every string here is written verbatim when flagged, and left out when its flag is False or
    ''' its value is Nothing.
    ''' </summary>
    Private CNPJFornField As String
    
    Private CNPJFornFieldSpecified As Boolean
    
    ''' <summary>
    ''' CNPJPg and CPFPg have independent flags. Nothing in this class stops both from being written
    ''' in the same item.
    ''' </summary>
    Private CNPJPgField As String
    
    Private CNPJPgFieldSpecified As Boolean
    
    Private CPFPgField As String
    
    Private CPFPgFieldSpecified As Boolean
    
    ''' <summary>
    ''' An ItemChoiceType1 enum value. Unlike the other enum member here, it is excluded from
    ''' serialization by XmlIgnore on its property.
    ''' </summary>
    Private ItemElementNameField As ItemChoiceType1
    
    Private ItemElementNameFieldSpecified As Boolean
    
    ''' <summary>
    ''' Kept as text, so leading zeros and any formatting the caller supplies are written unchanged.
    ''' </summary>
    Private nCompraField As String
    
    Private nCompraFieldSpecified As Boolean
    
    Private vValePedField As String
    
    Private vValePedFieldSpecified As Boolean
    
    ''' <summary>
    ''' An enum, so it always has a value, and tpValePedSpecified alone decides whether the element
    ''' is written.
    ''' </summary>
    Private tpValePedField As rodoInfANTTValePedDispTpValePed
    
    Private tpValePedFieldSpecified As Boolean
    
    ''' <summary>
    ''' All seven flags start False, so a new item serializes with no children until the caller
    ''' flags members.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.CNPJFornFieldSpecified = false
        Me.CNPJPgFieldSpecified = false
        Me.CPFPgFieldSpecified = false
        Me.ItemElementNameFieldSpecified = false
        Me.nCompraFieldSpecified = false
        Me.vValePedFieldSpecified = false
        Me.tpValePedFieldSpecified = false
    End Sub
    
    ''' <summary>
    ''' New(True) flags all seven. An unassigned tpValePed is then emitted as its first enum member,
    ''' while strings left Nothing are skipped.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New
        Me.CNPJFornFieldSpecified = specified
        Me.CNPJPgFieldSpecified = specified
        Me.CPFPgFieldSpecified = specified
        Me.ItemElementNameFieldSpecified = specified
        Me.nCompraFieldSpecified = specified
        Me.vValePedFieldSpecified = specified
        Me.tpValePedFieldSpecified = specified
    End Sub
    
    Public Property CNPJForn() As String
        Get
            Return Me.CNPJFornField
        End Get
        Set
            Me.CNPJFornField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CNPJFornSpecified() As Boolean
        Get
            Return Me.CNPJFornFieldSpecified
        End Get
        Set
            Me.CNPJFornFieldSpecified = value
        End Set
    End Property
    
    Public Property CNPJPg() As String
        Get
            Return Me.CNPJPgField
        End Get
        Set
            Me.CNPJPgField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CNPJPgSpecified() As Boolean
        Get
            Return Me.CNPJPgFieldSpecified
        End Get
        Set
            Me.CNPJPgFieldSpecified = value
        End Set
    End Property
    
    Public Property CPFPg() As String
        Get
            Return Me.CPFPgField
        End Get
        Set
            Me.CPFPgField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CPFPgSpecified() As Boolean
        Get
            Return Me.CPFPgFieldSpecified
        End Get
        Set
            Me.CPFPgFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore means this value neither reaches the XML nor is filled in when XML is read. It
    ''' keeps whatever the caller assigns.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemElementName() As ItemChoiceType1
        Get
            Return Me.ItemElementNameField
        End Get
        Set
            Me.ItemElementNameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Also XmlIgnore, and it pairs with ItemElementName, which is itself ignored. So toggling this
    ''' flag does not change the serialized output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemElementNameSpecified() As Boolean
        Get
            Return Me.ItemElementNameFieldSpecified
        End Get
        Set
            Me.ItemElementNameFieldSpecified = value
        End Set
    End Property
    
    Public Property nCompra() As String
        Get
            Return Me.nCompraField
        End Get
        Set
            Me.nCompraField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nCompraSpecified() As Boolean
        Get
            Return Me.nCompraFieldSpecified
        End Get
        Set
            Me.nCompraFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A string passed through as is, so the caller owns its decimal format.
    ''' </summary>
    Public Property vValePed() As String
        Get
            Return Me.vValePedField
        End Get
        Set
            Me.vValePedField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vValePedSpecified() As Boolean
        Get
            Return Me.vValePedFieldSpecified
        End Get
        Set
            Me.vValePedFieldSpecified = value
        End Set
    End Property
    
    Public Property tpValePed() As rodoInfANTTValePedDispTpValePed
        Get
            Return Me.tpValePedField
        End Get
        Set
            Me.tpValePedField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be True for tpValePed to be written. Deserializing sets it whenever a tpValePed element
    ''' is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpValePedSpecified() As Boolean
        Get
            Return Me.tpValePedFieldSpecified
        End Get
        Set
            Me.tpValePedFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
