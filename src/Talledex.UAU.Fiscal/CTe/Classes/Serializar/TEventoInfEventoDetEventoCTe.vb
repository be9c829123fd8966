' Holds the free-form content of an event detail block for XmlSerializer: child elements not
' mapped to any member are collected into Any, and versao is written as an attribute. Both are
' governed by Specified flags that start False, so callers must set AnySpecified and
' versaoSpecified to True for the list and the attribute to be written.
Namespace CTe.Classes.Serializar

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=True)> _
    Public Class TEventoInfEventoDetEventoCTe

        Private _Any As List(Of System.Xml.XmlElement)

        Private _AnySpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        Public Sub New()
            ' The list starts empty rather than Nothing, so callers can add XmlElement nodes
            ' directly; reading fills it with the unrecognized child elements in document order.
            Me.Any = New List(Of System.Xml.XmlElement)
            Me.AnySpecified = False
            Me.versaoSpecified = False
        End Sub

        <System.Xml.Serialization.XmlAnyElementAttribute()> _
        Public Property Any() As List(Of System.Xml.XmlElement)
            Get
                Return Me._Any
            End Get
            Set(value As List(Of System.Xml.XmlElement))
                Me._Any = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property AnySpecified() As Boolean
            Get
                Return Me._AnySpecified
            End Get
            Set(value As Boolean)
                Me._AnySpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set(value As String)
                Me._versao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

    End Class

End Namespace
