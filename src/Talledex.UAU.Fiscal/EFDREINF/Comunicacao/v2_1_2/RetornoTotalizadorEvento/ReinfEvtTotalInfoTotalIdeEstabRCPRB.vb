' Maps one anonymous element of the evtTotal v2_01_02 return to a class for XmlSerializer, in that
' schema's namespace. XmlSerializer reads and writes its three child elements in Order 0 to 2. All
' are strings, so amounts arrive exactly as the server sent them, and an absent element leaves its
' property Nothing.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRCPRB
        
        Private cRCPRBField As String
        
        Private vlrCRCPRBField As String
        
        Private vlrCRCPRBSuspField As String
        
        ''' <summary>
        ''' Once one member carries an Order, XmlSerializer requires one on every serialized member,
        ''' so a new property needs its own next number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRCPRB() As String
            Get
                Return Me.cRCPRBField
            End Get
            Set
                Me.cRCPRBField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrCRCPRB() As String
            Get
                Return Me.vlrCRCPRBField
            End Get
            Set
                Me.vlrCRCPRBField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRCPRBSusp() As String
            Get
                Return Me.vlrCRCPRBSuspField
            End Get
            Set
                Me.vlrCRCPRBSuspField = value
            End Set
        End Property
    End Class
End Namespace
