' Maps one anonymous element of the evtTotal v2_01_02 return to a class for XmlSerializer. It
' holds a tomador inscription type and number plus five totals, bound to child elements in the
' fixed sequence set by Order 0 to 6. The totals stay strings, so no decimal format or culture is
' applied when reading. Parsing them and treating a missing element as Nothing is left to callers.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRPrest
        
        ''' <summary>
        ''' Typed Byte, so the element must hold an integer from 0 to 255. Any other text makes
        ''' deserialization of the whole return fail rather than just this field.
        ''' </summary>
        Private tpInscTomadorField As Byte
        
        Private nrInscTomadorField As String
        
        ''' <summary>
        ''' Kept as a string like the other totals below, so a value such as 1500.25 is stored
        ''' exactly as written, with no rounding.
        ''' </summary>
        Private vlrTotalBaseRetField As String
        
        Private vlrTotalRetPrincField As String
        
        Private vlrTotalRetAdicField As String
        
        Private vlrTotalNRetPrincField As String
        
        Private vlrTotalNRetAdicField As String
        
        ''' <summary>
        ''' Elements bind by the property name as spelled. An element whose name differs leaves the
        ''' property at its default, Nothing for strings and 0 for this Byte.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property tpInscTomador() As Byte
            Get
                Return Me.tpInscTomadorField
            End Get
            Set
                Me.tpInscTomadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property nrInscTomador() As String
            Get
                Return Me.nrInscTomadorField
            End Get
            Set
                Me.nrInscTomadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set
                Me.vlrTotalBaseRetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me.vlrTotalRetPrincField
            End Get
            Set
                Me.vlrTotalRetPrincField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me.vlrTotalRetAdicField
            End Get
            Set
                Me.vlrTotalRetAdicField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me.vlrTotalNRetPrincField
            End Get
            Set
                Me.vlrTotalNRetPrincField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me.vlrTotalNRetAdicField
            End Get
            Set
                Me.vlrTotalNRetAdicField = value
            End Set
        End Property
    End Class
End Namespace
