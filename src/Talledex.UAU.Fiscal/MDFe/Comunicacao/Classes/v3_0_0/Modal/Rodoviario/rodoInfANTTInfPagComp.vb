' Serializes one rodoInfANTTInfPagComp item, held in the comp array of rodoInfANTTInfPag, with
' XmlSerializer. It follows the same rule as its parent: each of its three values is written only
' when its Specified flag is True, and reading the XML sets the flag for each element found.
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
Public Class rodoInfANTTInfPagComp
    
    ''' <summary>
    ''' This enum always holds a member, so tpCompSpecified alone decides whether tpComp is written.
    ''' It defaults to the first enum member.
    ''' </summary>
    Private tpCompField As rodoInfANTTInfPagCompTpComp
    
    Private tpCompFieldSpecified As Boolean
    
    ''' <summary>
    ''' Stored as a string and emitted verbatim, so number formatting is up to the caller.
    ''' </summary>
    Private vCompField As String
    
    Private vCompFieldSpecified As Boolean
    
    Private xCompField As String
    
    Private xCompFieldSpecified As Boolean
    
    ''' <summary>
    ''' All three flags start False, so an item added to comp without setting them serializes with
    ''' no children.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpCompFieldSpecified = false
        Me.vCompFieldSpecified = false
        Me.xCompFieldSpecified = false
    End Sub
    
    ''' <summary>
    ''' New(True) flags all three at once. In that case, an unassigned tpComp is written as its
    ''' default enum member.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        MyBase.New
        Me.tpCompFieldSpecified = specified
        Me.vCompFieldSpecified = specified
        Me.xCompFieldSpecified = specified
    End Sub
    
    Public Property tpComp() As rodoInfANTTInfPagCompTpComp
        Get
            Return Me.tpCompField
        End Get
        Set
            Me.tpCompField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore hides this flag from the XML. XmlSerializer uses it by naming convention to
    ''' include or skip tpComp.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpCompSpecified() As Boolean
        Get
            Return Me.tpCompFieldSpecified
        End Get
        Set
            Me.tpCompFieldSpecified = value
        End Set
    End Property
    
    Public Property vComp() As String
        Get
            Return Me.vCompField
        End Get
        Set
            Me.vCompField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vCompSpecified() As Boolean
        Get
            Return Me.vCompFieldSpecified
        End Get
        Set
            Me.vCompFieldSpecified = value
        End Set
    End Property
    
    Public Property xComp() As String
        Get
            Return Me.xCompField
        End Get
        Set
            Me.xCompField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xCompSpecified() As Boolean
        Get
            Return Me.xCompFieldSpecified
        End Get
        Set
            Me.xCompFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
