' Maps each repeated infoCRTom entry of the evtTotal v2_01_02 return to a class for XmlSerializer,
' with three string children in Order 0 to 2. Values stay as received, and an absent element
' leaves its property Nothing.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom
        
        Private cRTomField As String
        
        Private vlrCRTomField As String
        
        Private vlrCRTomSuspField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set
                Me.cRTomField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no name given, the element is matched by the property name exactly as spelled,
        ''' VlrCRTom, and XML names are case-sensitive; renaming the property changes the XML
        ''' contract.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set
                Me.vlrCRTomField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set
                Me.vlrCRTomSuspField = value
            End Set
        End Property
    End Class
End Namespace
