' Holds the values of one rodoInfANTTDisp entry, as strings plus an ItemChoiceType1 value, for
' System.Xml.Serialization to write to or read from XML in the MDF-e namespace. Each data member
' has a Boolean XxxSpecified partner. The serializer writes a member only when its partner is
' True, and sets the partner to True for each element it reads. The partners carry XmlIgnore, so
' they never become elements themselves. The constructors differ only in the starting value of the
' flags, and no setter checks or changes what it stores.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class rodoInfANTTDisp
        
        ''' <summary>
        ''' Stored exactly as assigned, but kept out of the output unless CNPJFornSpecified is True,
        ''' so assigning a value alone does not emit it.
        ''' </summary>
        Private _CNPJForn As String
        
        Private _CNPJFornSpecified As Boolean
        
        Private _CNPJPg As String
        
        Private _CNPJPgSpecified As Boolean
        
        Private _CPFPg As String
        
        Private _CPFPgSpecified As Boolean
        
        Private _ItemElementName As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.ItemChoiceType1
        
        Private _ItemElementNameSpecified As Boolean
        
        Private _nCompra As String
        
        Private _nCompraSpecified As Boolean
        
        Private _vValePed As String
        
        Private _vValePedSpecified As Boolean
        
        ''' <summary>
        ''' Leaves every flag False, so a new instance serializes none of its members, even after
        ''' values are assigned, until the matching flags are turned on.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._CNPJFornSpecified = false
            Me._CNPJPgSpecified = false
            Me._CPFPgSpecified = false
            Me._ItemElementNameSpecified = false
            Me._nCompraSpecified = false
            Me._vValePedSpecified = false
        End Sub
        
        ''' <summary>
        ''' Sets all six flags to the given value. With True, members still holding Nothing, or the
        ''' enum at its zero value, are flagged as well, so assign values before serializing.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me._CNPJFornSpecified = specified
            Me._CNPJPgSpecified = specified
            Me._CPFPgSpecified = specified
            Me._ItemElementNameSpecified = specified
            Me._nCompraSpecified = specified
            Me._vValePedSpecified = specified
        End Sub
        
        Public Property CNPJForn() As String
            Get
                Return Me._CNPJForn
            End Get
            Set
                Me._CNPJForn = value
            End Set
        End Property
        
        ''' <summary>
        ''' Excluded from the XML by XmlIgnore. The serializer reads it to decide whether CNPJForn
        ''' is written, and sets it to True when a CNPJForn element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CNPJFornSpecified() As Boolean
            Get
                Return Me._CNPJFornSpecified
            End Get
            Set
                Me._CNPJFornSpecified = value
            End Set
        End Property
        
        Public Property CNPJPg() As String
            Get
                Return Me._CNPJPg
            End Get
            Set
                Me._CNPJPg = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gate for CNPJPg. Turning it on together with CPFPgSpecified writes both elements,
        ''' because nothing here keeps them exclusive.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CNPJPgSpecified() As Boolean
            Get
                Return Me._CNPJPgSpecified
            End Get
            Set
                Me._CNPJPgSpecified = value
            End Set
        End Property
        
        Public Property CPFPg() As String
            Get
                Return Me._CPFPg
            End Get
            Set
                Me._CPFPg = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CPFPgSpecified() As Boolean
            Get
                Return Me._CPFPgSpecified
            End Get
            Set
                Me._CPFPgSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ItemElementName is itself marked XmlIgnore, so its value never appears as an element. It
        ''' keeps the enum's zero value until it is assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.ItemChoiceType1
            Get
                Return Me._ItemElementName
            End Get
            Set
                Me._ItemElementName = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementNameSpecified() As Boolean
            Get
                Return Me._ItemElementNameSpecified
            End Get
            Set
                Me._ItemElementNameSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a string, so its text reaches the XML unchanged. It is written only when
        ''' nCompraSpecified is True.
        ''' </summary>
        Public Property nCompra() As String
            Get
                Return Me._nCompra
            End Get
            Set
                Me._nCompra = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nCompraSpecified() As Boolean
            Get
                Return Me._nCompraSpecified
            End Get
            Set
                Me._nCompraSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as a string, so the caller supplies the exact text that is written. It is gated by
        ''' vValePedSpecified.
        ''' </summary>
        Public Property vValePed() As String
            Get
                Return Me._vValePed
            End Get
            Set
                Me._vValePed = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vValePedSpecified() As Boolean
            Get
                Return Me._vValePedSpecified
            End Get
            Set
                Me._vValePedSpecified = value
            End Set
        End Property
    End Class
End Namespace
