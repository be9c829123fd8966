' Carries one CIOT value and an optional CNPJ or CPF, all as strings, for XML serialization in the
' MDF-e namespace. Each value is written only when its paired Specified flag is True.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class rodoInfANTTInfCIOT
        
        Private _CIOT As String
        
        Private _CIOTSpecified As Boolean
        
        Private _CNPJ As String
        
        Private _CNPJSpecified As Boolean
        
        Private _CPF As String
        
        Private _CPFSpecified As Boolean
        
        ''' <summary>
        ''' All three flags start False, so assigning CIOT, CNPJ or CPF has no effect on the XML
        ''' until the matching flag is also set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._CIOTSpecified = false
            Me._CNPJSpecified = false
            Me._CPFSpecified = false
        End Sub
        
        ''' <summary>
        ''' With True, CNPJ and CPF are both flagged. Nothing here ensures that only one of them is
        ''' written, so clear the flag of the one not used.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me._CIOTSpecified = specified
            Me._CNPJSpecified = specified
            Me._CPFSpecified = specified
        End Sub
        
        Public Property CIOT() As String
            Get
                Return Me._CIOT
            End Get
            Set
                Me._CIOT = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept out of the XML itself. It gates CIOT when writing, and the serializer sets it to
        ''' True when a CIOT element is read; otherwise it keeps its constructor value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CIOTSpecified() As Boolean
            Get
                Return Me._CIOTSpecified
            End Get
            Set
                Me._CIOTSpecified = value
            End Set
        End Property
        
        Public Property CNPJ() As String
            Get
                Return Me._CNPJ
            End Get
            Set
                Me._CNPJ = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CNPJSpecified() As Boolean
            Get
                Return Me._CNPJSpecified
            End Get
            Set
                Me._CNPJSpecified = value
            End Set
        End Property
        
        Public Property CPF() As String
            Get
                Return Me._CPF
            End Get
            Set
                Me._CPF = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CPFSpecified() As Boolean
            Get
                Return Me._CPFSpecified
            End Get
            Set
                Me._CPFSpecified = value
            End Set
        End Property
    End Class
End Namespace
