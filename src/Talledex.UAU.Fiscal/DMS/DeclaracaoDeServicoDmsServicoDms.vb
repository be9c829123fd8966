' Carries the reference period and the type, declaration-type and status codes of a DMS
' declaration as five integers. XmlSerializer writes them as elements in the sequence set by each
' property's Order value. The properties only store and return their fields, so no value is
' checked here.
Option Explicit On
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DMS
 
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 Microsoft.VisualBasic.ComClass()>  _
Public Class DeclaracaoDeServicoDmsServicoDms
    
    ''' <summary>
    ''' Integer fields can't be absent: each element is always emitted, as 0 when unset, so a reader
    ''' can't tell an unset value from an explicit 0.
    ''' </summary>
    Private anoDeReferenciaField As Integer
    
    Private mesDeReferenciaField As Integer
    
    Private tipoField As Integer
    
    Private tipoDeDeclaracaoField As Integer
    
    Private situacaoField As Integer
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property anoDeReferencia() As Integer
        Get
            Return Me.anoDeReferenciaField
        End Get
        Set
            Me.anoDeReferenciaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Any Int32 is accepted; nothing here limits the month to 1 through 12, so range checks belong
    ''' to the caller.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property mesDeReferencia() As Integer
        Get
            Return Me.mesDeReferenciaField
        End Get
        Set
            Me.mesDeReferenciaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property tipo() As Integer
        Get
            Return Me.tipoField
        End Get
        Set
            Me.tipoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
    Public Property tipoDeDeclaracao() As Integer
        Get
            Return Me.tipoDeDeclaracaoField
        End Get
        Set
            Me.tipoDeDeclaracaoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
    Public Property situacao() As Integer
        Get
            Return Me.situacaoField
        End Get
        Set
            Me.situacaoField = value
        End Set
    End Property
End Class
End Namespace
