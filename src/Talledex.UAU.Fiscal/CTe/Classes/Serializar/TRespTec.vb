' Holds the contact data and CSRT identifier and hash for an anonymous element in the CT-e
' namespace, for use with XmlSerializer. Each value property has a Boolean companion, hidden from
' the XML by XmlIgnore, that the serializer finds by the Name plus "Specified" naming convention
' and checks before writing that element. The accessors only store and return, with no validation,
' so the caller must set the value and its flag together. On deserialization the serializer sets a
' flag True when its element is present.
#Region "Namespaces"
Imports System.Xml.Serialization
#End Region

Namespace CTe.Classes.Serializar

''' <summary>
''' Each element is written only while its matching Specified flag is True. The flags start False,
''' so assigning a value alone emits nothing.
''' </summary>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"), _
 System.Runtime.InteropServices.ComVisible(False)> _
Public Class TRespTec
    ''' <summary>
    ''' Backing fields keep whatever is assigned; length and format are not checked here.
    ''' </summary>
    Private cNPJField As String

    Private xContatoField As String

    Private emailField As String

    Private foneField As String

    Private idCSRTField As String

    ''' <summary>
    ''' XmlSerializer writes a Byte array as base64 text by default.
    ''' </summary>
    Private hashCSRTField As Byte()

    ''' <summary>
    ''' Each flag pairs with the field of the same stem; a True flag with no value set still leaves
    ''' the value at Nothing.
    ''' </summary>
    Private cNPJFieldSpecified As Boolean

    Private xContatoFieldSpecified As Boolean

    Private emailFieldSpecified As Boolean

    Private foneFieldSpecified As Boolean

    Private idCSRTFieldSpecified As Boolean

    Private hashCSRTFieldSpecified As Boolean

    ''' <summary>
    ''' The element name comes from the property, so this is written as CNPJ, not from the field
    ''' name.
    ''' </summary>
    Public Property CNPJ() As String
        Get
            Return Me.cNPJField
        End Get
        Set(ByVal value As String)
            Me.cNPJField = value
        End Set
    End Property

    ''' <summary>
    ''' No XmlElement attribute is present, so the element name matches the property name exactly,
    ''' including its lowercase first letter.
    ''' </summary>
    Public Property xContato() As String
        Get
            Return Me.xContatoField
        End Get
        Set(ByVal value As String)
            Me.xContatoField = value
        End Set
    End Property

    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    Public Property fone() As String
        Get
            Return Me.foneField
        End Get
        Set(ByVal value As String)
            Me.foneField = value
        End Set
    End Property

    Public Property idCSRT() As String
        Get
            Return Me.idCSRTField
        End Get
        Set(ByVal value As String)
            Me.idCSRTField = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the caller's array reference rather than a copy, so later changes to that
    ''' array show up when the object is serialized.
    ''' </summary>
    Public Property hashCSRT() As Byte()
        Get
            Return Me.hashCSRTField
        End Get
        Set(ByVal value As Byte())
            Me.hashCSRTField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML itself, while the serializer still reads it to
    ''' decide whether CNPJ is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CNPJSpecified() As Boolean
        Get
            Return Me.cNPJFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cNPJFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xContatoSpecified() As Boolean
        Get
            Return Me.xContatoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.xContatoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property emailSpecified() As Boolean
        Get
            Return Me.emailFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.emailFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property foneSpecified() As Boolean
        Get
            Return Me.foneFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.foneFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' With idCSRTSpecified False, idCSRT is left out even if hashCSRTSpecified is True; each flag
    ''' is independent.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property idCSRTSpecified() As Boolean
        Get
            Return Me.idCSRTFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.idCSRTFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set True together with hashCSRT for the hash to appear in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property hashCSRTSpecified() As Boolean
        Get
            Return Me.hashCSRTFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.hashCSRTFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
