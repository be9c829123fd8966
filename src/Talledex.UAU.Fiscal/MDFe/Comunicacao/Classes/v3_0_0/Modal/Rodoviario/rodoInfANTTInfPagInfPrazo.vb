' Serializes one rodoInfANTTInfPagInfPrazo item, held in the infPrazo array of rodoInfANTTInfPag,
' with XmlSerializer. Its three string values are each written only when their Specified flag is
' True. Reading XML sets each flag for every element present. No parsing, numbering or totalling
' happens here; the strings pass through as given.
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
Public Class rodoInfANTTInfPagInfPrazo
    
    ''' <summary>
    ''' A string, so no ordering or sequence across the infPrazo array is enforced by this class.
    ''' </summary>
    Private nParcelaField As String
    
    Private nParcelaFieldSpecified As Boolean
    
    ''' <summary>
    ''' Held as text, so whatever format the caller supplies is written unchanged, with no date
    ''' parsing or check.
    ''' </summary>
    Private dVencField As String
    
    Private dVencFieldSpecified As Boolean
    
    Private vParcelaField As String
    
    Private vParcelaFieldSpecified As Boolean
    
    ''' <summary>
    ''' Flags start False, so each of nParcela, dVenc and vParcela needs its flag set before it is
    ''' written.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.nParcelaFieldSpecified = false
        Me.dVencFieldSpecified = false
        Me.vParcelaFieldSpecified = false
    End Sub
    
    ''' <summary>
    ''' New(True) flags all three together, a shortcut when every member is assigned. Members left
    ''' Nothing are still skipped by the serializer.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New
        Me.nParcelaFieldSpecified = specified
        Me.dVencFieldSpecified = specified
        Me.vParcelaFieldSpecified = specified
    End Sub
    
    Public Property nParcela() As String
        Get
            Return Me.nParcelaField
        End Get
        Set
            Me.nParcelaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Hidden from the XML by XmlIgnore. XmlSerializer reads it by name to decide whether nParcela
    ''' is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nParcelaSpecified() As Boolean
        Get
            Return Me.nParcelaFieldSpecified
        End Get
        Set
            Me.nParcelaFieldSpecified = value
        End Set
    End Property
    
    Public Property dVenc() As String
        Get
            Return Me.dVencField
        End Get
        Set
            Me.dVencField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dVencSpecified() As Boolean
        Get
            Return Me.dVencFieldSpecified
        End Get
        Set
            Me.dVencFieldSpecified = value
        End Set
    End Property
    
    Public Property vParcela() As String
        Get
            Return Me.vParcelaField
        End Get
        Set
            Me.vParcelaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vParcelaSpecified() As Boolean
        Get
            Return Me.vParcelaFieldSpecified
        End Get
        Set
            Me.vParcelaFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
