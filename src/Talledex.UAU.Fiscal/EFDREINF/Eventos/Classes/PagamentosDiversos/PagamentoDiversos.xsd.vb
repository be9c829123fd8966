' Defines two plain data classes that XmlSerializer maps to XML elements: one with seven text
' fields, and one with a signed byte, a text field and an integer-typed text field. Every data
' property has a Boolean partner named with the suffix Specified. XmlSerializer reads that partner
' to decide whether to write the element, and sets it to True when it reads the element back. Both
' constructors clear every partner flag, so a new object serializes as an empty element until the
' caller sets a value and its flag together. Element names are the property names as written, so
' renaming a property changes the XML it reads and writes.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagamentosDiversos

''' <summary>
''' These attributes mark the class as tool-generated, allow runtime serialization of its private
''' fields, and make designers open it as code; none of them changes what XmlSerializer writes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
    Inherits Object
    
    Private _paisResid As String
    
    ''' <summary>
    ''' This flag and the other private Specified fields travel with the object under runtime
    ''' serialization, but the XmlIgnore on their public properties keeps them out of the XML.
    ''' </summary>
    Private _paisResidSpecified As Boolean
    
    Private _dscLograd As String
    
    Private _dscLogradSpecified As Boolean
    
    Private _nrLograd As String
    
    Private _nrLogradSpecified As Boolean
    
    Private _complem As String
    
    Private _complemSpecified As Boolean
    
    Private _bairro As String
    
    Private _bairroSpecified As Boolean
    
    Private _cidade As String
    
    Private _cidadeSpecified As Boolean
    
    Private _codPostal As String
    
    Private _codPostalSpecified As Boolean
    
    ''' <summary>
    ''' Boolean fields already start as False, so these seven assignments only make the empty
    ''' starting state explicit; every string field is left as Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.paisResidSpecified = false
        Me.dscLogradSpecified = false
        Me.nrLogradSpecified = false
        Me.complemSpecified = false
        Me.bairroSpecified = false
        Me.cidadeSpecified = false
        Me.codPostalSpecified = false
    End Sub
    
    ''' <summary>
    ''' Written as a child element named paisResid, but only while paisResidSpecified is True;
    ''' setting the text alone produces no element.
    ''' </summary>
    Public Property paisResid() As String
        Get
            Return Me._paisResid
        End Get
        Set
            Me._paisResid = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer pairs this flag with paisResid purely by name (member name plus Specified), so
    ''' the two names must always change together or the flag stops working.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property paisResidSpecified() As Boolean
        Get
            Return Me._paisResidSpecified
        End Get
        Set
            Me._paisResidSpecified = value
        End Set
    End Property
    
    Public Property dscLograd() As String
        Get
            Return Me._dscLograd
        End Get
        Set
            Me._dscLograd = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dscLogradSpecified() As Boolean
        Get
            Return Me._dscLogradSpecified
        End Get
        Set
            Me._dscLogradSpecified = value
        End Set
    End Property
    
    Public Property nrLograd() As String
        Get
            Return Me._nrLograd
        End Get
        Set
            Me._nrLograd = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrLogradSpecified() As Boolean
        Get
            Return Me._nrLogradSpecified
        End Get
        Set
            Me._nrLogradSpecified = value
        End Set
    End Property
    
    Public Property complem() As String
        Get
            Return Me._complem
        End Get
        Set
            Me._complem = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property complemSpecified() As Boolean
        Get
            Return Me._complemSpecified
        End Get
        Set
            Me._complemSpecified = value
        End Set
    End Property
    
    Public Property bairro() As String
        Get
            Return Me._bairro
        End Get
        Set
            Me._bairro = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property bairroSpecified() As Boolean
        Get
            Return Me._bairroSpecified
        End Get
        Set
            Me._bairroSpecified = value
        End Set
    End Property
    
    Public Property cidade() As String
        Get
            Return Me._cidade
        End Get
        Set
            Me._cidade = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cidadeSpecified() As Boolean
        Get
            Return Me._cidadeSpecified
        End Get
        Set
            Me._cidadeSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Example: codPostal = "12345" with codPostalSpecified left False writes no codPostal element;
    ''' once the flag is set to True, the element is written with that text.
    ''' </summary>
    Public Property codPostal() As String
        Get
            Return Me._codPostal
        End Get
        Set
            Me._codPostal = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codPostalSpecified() As Boolean
        Get
            Return Me._codPostalSpecified
        End Get
        Set
            Me._codPostalSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
    Inherits Object
    
    ''' <summary>
    ''' A signed byte, so it holds only -128 to 127 and maps to the XML Schema byte type; its
    ''' default 0 is written only when indNIFSpecified is True, which keeps an unset value apart
    ''' from an explicit 0.
    ''' </summary>
    Private _indNIF As SByte
    
    Private _indNIFSpecified As Boolean
    
    Private _nifBenef As String
    
    Private _nifBenefSpecified As Boolean
    
    Private _relFontePagad As String
    
    Private _relFontePagadSpecified As Boolean
    
    ''' <summary>
    ''' Clears the three presence flags, so a new instance writes none of indNIF, nifBenef or
    ''' relFontePagad until the caller sets each flag.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.indNIFSpecified = false
        Me.nifBenefSpecified = false
        Me.relFontePagadSpecified = false
    End Sub
    
    Public Property indNIF() As SByte
        Get
            Return Me._indNIF
        End Get
        Set
            Me._indNIF = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indNIFSpecified() As Boolean
        Get
            Return Me._indNIFSpecified
        End Get
        Set
            Me._indNIFSpecified = value
        End Set
    End Property
    
    Public Property nifBenef() As String
        Get
            Return Me._nifBenef
        End Get
        Set
            Me._nifBenef = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nifBenefSpecified() As Boolean
        Get
            Return Me._nifBenefSpecified
        End Get
        Set
            Me._nifBenefSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The value is kept as text but written under the XML Schema integer type, so it must hold
    ''' only an optional sign and digits. Because it is a String, it is not limited to the range of
    ''' a .NET integer type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property relFontePagad() As String
        Get
            Return Me._relFontePagad
        End Get
        Set
            Me._relFontePagad = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property relFontePagadSpecified() As Boolean
        Get
            Return Me._relFontePagadSpecified
        End Get
        Set
            Me._relFontePagadSpecified = value
        End Set
    End Property
End Class

End Namespace
