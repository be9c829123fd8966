' Holds the root MDFe element in the form System.Xml.Serialization reads and writes. It carries
' infMDFe and infMDFeSupl in the portalfiscal mdfe namespace and a Signature element in the XML
' digital signature namespace. Each data property has a paired XmlIgnore Boolean ending in
' Specified. XmlSerializer writes the data property only while its flag is True, and sets the flag
' to True when it reads that element. The constructors only set these flags, so an object made
' with New() produces an empty MDFe element until its flags are raised.
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
''' <summary>
''' XmlRoot lets this type be the document element MDFe, and IsNullable false keeps it from being
''' written as an xsi:nil element. DebuggerStepThrough makes the debugger step over these accessors.
''' </summary>
<System.Serializable(),  _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
System.Diagnostics.DebuggerStepThroughAttribute(),  _
System.ComponentModel.DesignerCategoryAttribute("code"),  _
System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe"),  _
System.Xml.Serialization.XmlRootAttribute("MDFe", Namespace:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
Public Class TMDFe
    
    Private _infMDFe As TMDFeInfMDFe
    
    Private _infMDFeSpecified As Boolean
    
    Private _infMDFeSupl As TMDFeInfMDFeSupl
    
    Private _infMDFeSuplSpecified As Boolean
    
    ''' <summary>
    ''' The XmlElement attribute on Signature puts this element in the xmldsig namespace instead of
    ''' the mdfe namespace used by its siblings.
    ''' </summary>
    Private _Signature As Certificado.SignatureType
    
    Private _SignatureSpecified As Boolean
    
    ''' <summary>
    ''' XmlSerializer calls this parameterless constructor when reading, so each flag starts False
    ''' and turns True only for elements actually present.
    ''' </summary>
    Public Sub New()
        Me.infMDFeSpecified = False
        Me.infMDFeSuplSpecified = False
        Me.SignatureSpecified = False
    End Sub
    
    ''' <summary>
    ''' Passing True marks infMDFe, infMDFeSupl and Signature for output in one call; passing False
    ''' gives the same state as New().
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        Me.infMDFeSpecified = specified
        Me.SignatureSpecified = specified
        Me.infMDFeSuplSpecified = specified
    End Sub
    
    '''<remarks/>
    Public Property infMDFe() As TMDFeInfMDFe
        Get
            Return Me._infMDFe
        End Get
        Set
            Me._infMDFe = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infMDFeSpecified() As Boolean
        Get
            Return Me._infMDFeSpecified
        End Get
        Set
            Me._infMDFeSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infMDFeSupl() As TMDFeInfMDFeSupl
        Get
            Return Me._infMDFeSupl
        End Get
        Set
            Me._infMDFeSupl = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infMDFeSuplSpecified() As Boolean
        Get
            Return Me._infMDFeSuplSpecified
        End Get
        Set
            Me._infMDFeSuplSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Property Signature() As Certificado.SignatureType
        Get
            Return Me._Signature
        End Get
        Set
            Me._Signature = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property SignatureSpecified() As Boolean
        Get
            Return Me._SignatureSpecified
        End Get
        Set
            Me._SignatureSpecified = value
        End Set
    End Property
End Class
End Namespace
