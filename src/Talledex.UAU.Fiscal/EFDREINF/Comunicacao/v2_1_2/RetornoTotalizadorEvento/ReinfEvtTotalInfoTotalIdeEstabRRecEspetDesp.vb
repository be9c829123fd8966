' Maps one anonymous element of the evtTotal v2_01_02 return to a class for XmlSerializer, with
' four string children in Order 0 to 3. Values are stored as received without parsing, so a
' missing element leaves its property Nothing and callers must convert the amounts themselves.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
        
        Private cRRecEspetDespField As String
        
        ''' <summary>
        ''' Stored as text, so the amount keeps the exact characters of the XML, decimal separator
        ''' included.
        ''' </summary>
        Private vlrReceitaTotalField As String
        
        Private vlrCRRecEspetDespField As String
        
        Private vlrCRRecEspetDespSuspField As String
        
        ''' <summary>
        ''' Element names come from the property names, so renaming a property changes which element
        ''' it reads and writes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRRecEspetDesp() As String
            Get
                Return Me.cRRecEspetDespField
            End Get
            Set
                Me.cRRecEspetDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrReceitaTotal() As String
            Get
                Return Me.vlrReceitaTotalField
            End Get
            Set
                Me.vlrReceitaTotalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRRecEspetDesp() As String
            Get
                Return Me.vlrCRRecEspetDespField
            End Get
            Set
                Me.vlrCRRecEspetDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrCRRecEspetDespSusp() As String
            Get
                Return Me.vlrCRRecEspetDespSuspField
            End Get
            Set
                Me.vlrCRRecEspetDespSuspField = value
            End Set
        End Property
    End Class
End Namespace
