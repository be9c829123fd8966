' Maps one anonymous element of the evtTotal v2_01_02 return to a class for XmlSerializer. It
' holds a provider identifier, a CNO value and a base total, followed by any number of
' ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom entries. The child elements bind in Order 0 to 3,
' and all scalar values stay strings as received.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorEvento
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRTom
        
        Private cnpjPrestadorField As String
        
        Private cNOField As String
        
        Private vlrTotalBaseRetField As String
        
        Private infoCRTomField As List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
        
        ''' <summary>
        ''' The list is created up front, so an element with no infoCRTom children deserializes to
        ''' an empty list rather than Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.infoCRTomField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set
                Me.cnpjPrestadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CNO() As String
            Get
                Return Me.cNOField
            End Get
            Set
                Me.cNOField = value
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
        
        ''' <summary>
        ''' The name given here is used for each item: every infoCRTom child becomes one list entry
        ''' placed directly under this element, with no wrapper element around them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>  _
        Public Property infoCRTom() As List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set
                Me.infoCRTomField = value
            End Set
        End Property
    End Class
End Namespace
