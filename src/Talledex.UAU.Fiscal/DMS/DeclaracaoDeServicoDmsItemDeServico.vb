' Holds one service line of a DMS declaration as text and integer values that XmlSerializer maps
' to and from XML elements. Each public property wraps one private field with no checks or
' conversions. Each property's XmlElement Order fixes where its element appears, so reading and
' writing follow the same sequence. The type is marked anonymous, so it is matched only as the
' content of an enclosing element and never by a schema type name of its own.
Option Explicit On
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DMS
 
''' <summary>
''' XmlSerializer needs the implicit public parameterless constructor, and ComClass relies on it for
''' COM creation too; adding a constructor with parameters without also keeping a parameterless one
''' would break both.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 Microsoft.VisualBasic.ComClass()>  _
Public Class DeclaracaoDeServicoDmsItemDeServico
    
    ''' <summary>
    ''' String fields start as Nothing, and XmlSerializer leaves out the element of a property whose
    ''' value is Nothing, so unset fields simply don't appear in the output.
    ''' </summary>
    Private cnpjPrestadorTomadorField As String
    
    Private razaoSocialDePrestadorTomadorNaoCadastradoField As String
    
    Private numeroDaNotaFiscalField As String
    
    Private serieDaNotaFiscalField As String
    
    Private dataDaNotaFiscalField As String
    
    Private historicoDaNotaFiscalField As String
    
    ''' <summary>
    ''' Amounts and the rate are kept as strings, so the serializer writes whatever text the caller
    ''' put here; number and decimal-separator formatting must be done before assignment.
    ''' </summary>
    Private valorDaNotaFiscalField As String
    
    Private baseDeCalculoField As String
    
    Private aliquotaField As String
    
    Private codigoDoServicoField As String
    
    Private recolhidoPeloTomadorField As Integer
    
    ''' <summary>
    ''' Order numbers must stay unique, and once any member has an Order, every serialized member
    ''' needs one, or XmlSerializer rejects the type when it builds its serializer; renumber the
    ''' following elements when inserting one.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property cnpjPrestadorTomador() As String
        Get
            Return Me.cnpjPrestadorTomadorField
        End Get
        Set
            Me.cnpjPrestadorTomadorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property razaoSocialDePrestadorTomadorNaoCadastrado() As String
        Get
            Return Me.razaoSocialDePrestadorTomadorNaoCadastradoField
        End Get
        Set
            Me.razaoSocialDePrestadorTomadorNaoCadastradoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property numeroDaNotaFiscal() As String
        Get
            Return Me.numeroDaNotaFiscalField
        End Get
        Set
            Me.numeroDaNotaFiscalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
    Public Property serieDaNotaFiscal() As String
        Get
            Return Me.serieDaNotaFiscalField
        End Get
        Set
            Me.serieDaNotaFiscalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property dataDaNotaFiscal() As String
        Get
            Return Me.dataDaNotaFiscalField
        End Get
        Set
            Me.dataDaNotaFiscalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
    Public Property historicoDaNotaFiscal() As String
        Get
            Return Me.historicoDaNotaFiscalField
        End Get
        Set
            Me.historicoDaNotaFiscalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
    Public Property valorDaNotaFiscal() As String
        Get
            Return Me.valorDaNotaFiscalField
        End Get
        Set
            Me.valorDaNotaFiscalField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
    Public Property baseDeCalculo() As String
        Get
            Return Me.baseDeCalculoField
        End Get
        Set
            Me.baseDeCalculoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
    Public Property aliquota() As String
        Get
            Return Me.aliquotaField
        End Get
        Set
            Me.aliquotaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
    Public Property codigoDoServico() As String
        Get
            Return Me.codigoDoServicoField
        End Get
        Set
            Me.codigoDoServicoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Because this is an Integer, this element is always written, as 0 when never set, unlike the
    ''' string elements before it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
    Public Property recolhidoPeloTomador() As Integer
        Get
            Return Me.recolhidoPeloTomadorField
        End Get
        Set
            Me.recolhidoPeloTomadorField = value
        End Set
    End Property
End Class
End Namespace
