' Maps the request and reply elements of the CT-e document distribution exchange for
' XmlSerializer. Two request bodies each carry one NSU string typed as an XML token, and the reply
' batch collects all of its docZip elements into one list. Each class is an anonymous type, so it
' maps only to the element inside its parent and has no named XML type of its own.
Imports System.Xml.Serialization

' The element types of distDFeInt and retDistDFeInt of the CT-e distribution schema, as the schema
' generator writes them, beside retDistDFeIntLoteDistDFeIntDocZipCTe.

Namespace CTe.Classes

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class distDFeIntDistNSUCTe

        Private ultNSUField As String

        ''' <summary>
        ''' Typed token in the schema, so the value should carry no leading, trailing or repeated
        ''' spaces; the string is stored exactly as assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property ultNSU() As String
            Get
                Return Me.ultNSUField
            End Get
            Set(value As String)
                Me.ultNSUField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class distDFeIntConsNSUCTe

        Private nSUField As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")>  _
        Public Property NSU() As String
            Get
                Return Me.nSUField
            End Get
            Set(value As String)
                Me.nSUField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Class retDistDFeIntLoteDistDFeIntCTe

        ''' <summary>
        ''' Starting with an empty list rather than Nothing means a reply with no docZip elements
        ''' still yields a list with Count zero. On read, the serializer adds each element in
        ''' document order.
        ''' </summary>
        Private docZipField As List(Of retDistDFeIntLoteDistDFeIntDocZipCTe) = New List(Of retDistDFeIntLoteDistDFeIntDocZipCTe)

        ''' <summary>
        ''' XmlElement on a collection writes each item as a docZip sibling directly under the batch
        ''' element, with no wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("docZip")>  _
        Public Property docZip() As List(Of retDistDFeIntLoteDistDFeIntDocZipCTe)
            Get
                Return Me.docZipField
            End Get
            Set(value As List(Of retDistDFeIntLoteDistDFeIntDocZipCTe))
                ' Assigning Nothing replaces the initial empty list, so readers of this property
                ' must then handle Nothing.
                Me.docZipField = value
            End Set
        End Property
    End Class

End Namespace
