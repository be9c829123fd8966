' Serializes the rodoInfANTTInfPag element of the mdfe namespace with XmlSerializer, as value
' fields each paired with a Boolean flag. The serializer writes a member's element only when its
' flag is True, and sets the flag to True when it reads that element, so callers must set both the
' value and its flag. The nested parts are held as arrays of rodoInfANTTInfPagComp,
' rodoInfANTTInfPagInfPrazo and rodoInfANTTInfPagInfBanc. The rest are strings and enum values.
' Both constructors touch only the flags, so every value starts as Nothing or as its enum default.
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
Public Class rodoInfANTTInfPag
    
    ''' <summary>
    ''' Each value field has a FieldSpecified partner, exposed through the matching Specified
    ''' property. Assigning the value alone never makes it appear in the output.
    ''' </summary>
    Private xNomeField As String
    
    Private xNomeFieldSpecified As Boolean
    
    ''' <summary>
    ''' CNPJ, CPF and idEstrangeiro have separate flags. Nothing in this class stops more than one
    ''' of them from being flagged, and each flagged one with a value is written.
    ''' </summary>
    Private CNPJField As String
    
    Private CNPJFieldSpecified As Boolean
    
    Private CPFField As String
    
    Private CPFFieldSpecified As Boolean
    
    Private idEstrangeiroField As String
    
    Private idEstrangeiroFieldSpecified As Boolean
    
    ''' <summary>
    ''' This array has no XmlElement attribute, so XmlSerializer handles it as a wrapped list. A
    ''' Nothing array or a False compSpecified both leave it out.
    ''' </summary>
    Private compField() As rodoInfANTTInfPagComp
    
    Private compFieldSpecified As Boolean
    
    ''' <summary>
    ''' Kept as text, so the string is written exactly as set, with no numeric formatting or range
    ''' check in this class.
    ''' </summary>
    Private vContratoField As String
    
    Private vContratoFieldSpecified As Boolean
    
    ''' <summary>
    ''' An enum field always holds some member, the first one by default. Its flag is therefore the
    ''' only way to omit the element, and a value assigned without setting the flag is dropped.
    ''' </summary>
    Private indAltoDesempField As rodoInfANTTInfPagIndAltoDesemp
    
    Private indAltoDesempFieldSpecified As Boolean
    
    Private indPagField As rodoInfANTTInfPagIndPag
    
    Private indPagFieldSpecified As Boolean
    
    Private vAdiantField As String
    
    Private vAdiantFieldSpecified As Boolean
    
    Private infPrazoField() As rodoInfANTTInfPagInfPrazo
    
    Private infPrazoFieldSpecified As Boolean
    
    Private infBancField() As rodoInfANTTInfPagInfBanc
    
    Private infBancFieldSpecified As Boolean
    
    ''' <summary>
    ''' With every flag False, a new instance serializes to an empty element until the caller sets
    ''' flags.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.xNomeFieldSpecified = false
        Me.CNPJFieldSpecified = false
        Me.CPFFieldSpecified = false
        Me.idEstrangeiroFieldSpecified = false
        Me.compFieldSpecified = false
        Me.vContratoFieldSpecified = false
        Me.indAltoDesempFieldSpecified = false
        Me.indPagFieldSpecified = false
        Me.vAdiantFieldSpecified = false
        Me.infPrazoFieldSpecified = false
        Me.infBancFieldSpecified = false
    End Sub
    
    ''' <summary>
    ''' Sets all eleven flags to the one argument. With New(True), an unassigned indPag or
    ''' indAltoDesemp is written as its first enum member, while strings and arrays left Nothing
    ''' still add no element.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New
        Me.xNomeFieldSpecified = specified
        Me.CNPJFieldSpecified = specified
        Me.CPFFieldSpecified = specified
        Me.idEstrangeiroFieldSpecified = specified
        Me.compFieldSpecified = specified
        Me.vContratoFieldSpecified = specified
        Me.indAltoDesempFieldSpecified = specified
        Me.indPagFieldSpecified = specified
        Me.vAdiantFieldSpecified = specified
        Me.infPrazoFieldSpecified = specified
        Me.infBancFieldSpecified = specified
    End Sub
    
    Public Property xNome() As String
        Get
            Return Me.xNomeField
        End Get
        Set
            Me.xNomeField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds it by the member name
    ''' plus Specified and reads it to decide whether xNome is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xNomeSpecified() As Boolean
        Get
            Return Me.xNomeFieldSpecified
        End Get
        Set
            Me.xNomeFieldSpecified = value
        End Set
    End Property
    
    Public Property CNPJ() As String
        Get
            Return Me.CNPJField
        End Get
        Set
            Me.CNPJField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CNPJSpecified() As Boolean
        Get
            Return Me.CNPJFieldSpecified
        End Get
        Set
            Me.CNPJFieldSpecified = value
        End Set
    End Property
    
    Public Property CPF() As String
        Get
            Return Me.CPFField
        End Get
        Set
            Me.CPFField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CPFSpecified() As Boolean
        Get
            Return Me.CPFFieldSpecified
        End Get
        Set
            Me.CPFFieldSpecified = value
        End Set
    End Property
    
    Public Property idEstrangeiro() As String
        Get
            Return Me.idEstrangeiroField
        End Get
        Set
            Me.idEstrangeiroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idEstrangeiroSpecified() As Boolean
        Get
            Return Me.idEstrangeiroFieldSpecified
        End Get
        Set
            Me.idEstrangeiroFieldSpecified = value
        End Set
    End Property
    
    Public Property comp() As rodoInfANTTInfPagComp()
        Get
            Return Me.compField
        End Get
        Set
            Me.compField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property compSpecified() As Boolean
        Get
            Return Me.compFieldSpecified
        End Get
        Set
            Me.compFieldSpecified = value
        End Set
    End Property
    
    Public Property vContrato() As String
        Get
            Return Me.vContratoField
        End Get
        Set
            Me.vContratoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vContratoSpecified() As Boolean
        Get
            Return Me.vContratoFieldSpecified
        End Get
        Set
            Me.vContratoFieldSpecified = value
        End Set
    End Property
    
    Public Property indAltoDesemp() As rodoInfANTTInfPagIndAltoDesemp
        Get
            Return Me.indAltoDesempField
        End Get
        Set
            Me.indAltoDesempField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Set this to True together with indAltoDesemp. Otherwise the assigned enum value is silently
    ''' left out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indAltoDesempSpecified() As Boolean
        Get
            Return Me.indAltoDesempFieldSpecified
        End Get
        Set
            Me.indAltoDesempFieldSpecified = value
        End Set
    End Property
    
    Public Property indPag() As rodoInfANTTInfPagIndPag
        Get
            Return Me.indPagField
        End Get
        Set
            Me.indPagField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indPagSpecified() As Boolean
        Get
            Return Me.indPagFieldSpecified
        End Get
        Set
            Me.indPagFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Like vContrato, this is plain text passed through unchanged, so its decimal format is the
    ''' caller's responsibility.
    ''' </summary>
    Public Property vAdiant() As String
        Get
            Return Me.vAdiantField
        End Get
        Set
            Me.vAdiantField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vAdiantSpecified() As Boolean
        Get
            Return Me.vAdiantFieldSpecified
        End Get
        Set
            Me.vAdiantFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Array order is kept as the order of the written elements. The flag must be True for the list
    ''' to be emitted at all.
    ''' </summary>
    Public Property infPrazo() As rodoInfANTTInfPagInfPrazo()
        Get
            Return Me.infPrazoField
        End Get
        Set
            Me.infPrazoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infPrazoSpecified() As Boolean
        Get
            Return Me.infPrazoFieldSpecified
        End Get
        Set
            Me.infPrazoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same flag rule as comp and infPrazo: an assigned array is written only when infBancSpecified
    ''' is True.
    ''' </summary>
    Public Property infBanc() As rodoInfANTTInfPagInfBanc()
        Get
            Return Me.infBancField
        End Get
        Set
            Me.infBancField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infBancSpecified() As Boolean
        Get
            Return Me.infBancFieldSpecified
        End Get
        Set
            Me.infBancFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
