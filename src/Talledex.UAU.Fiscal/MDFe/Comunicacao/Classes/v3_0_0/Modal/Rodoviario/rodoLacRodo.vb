' Wraps a single nLacre string for XML serialization, written only when nLacreSpecified is True.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Modal.Rodoviario
''' <summary>
    '''<para>Informações de Lacres das Unidades de Transporte</para>
    '''</summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class rodoLacRodo
        
        Private _nLacre As String
        
        Private _nLacreSpecified As Boolean
        
        ''' <summary>
        ''' Leaves nLacreSpecified False, so a value assigned to nLacre later is not written unless
        ''' the flag is also set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me._nLacreSpecified = false
        End Sub
        
        ''' <summary>
        ''' Passing True marks nLacre for output up front, so a caller can set the value and
        ''' serialize without touching the flag again.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me._nLacreSpecified = specified
        End Sub
        
        Public Property nLacre() As String
            Get
                Return Me._nLacre
            End Get
            Set
                Me._nLacre = value
            End Set
        End Property
        
        ''' <summary>
        ''' Excluded as an element. The serializer sets it to True when an nLacre element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nLacreSpecified() As Boolean
            Get
                Return Me._nLacreSpecified
            End Get
            Set
                Me._nLacreSpecified = value
            End Set
        End Property
    End Class
End Namespace
