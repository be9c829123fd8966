' Carries one totals block between XML and objects through XmlSerializer, with six string
' properties that each read and write a private backing field unchanged. No property validates,
' trims or converts its value, so callers see exactly the text the element held.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorEvento
    
    ''' <summary>
    ''' Generated model for one totals block with six ordered elements. Each element binds only in
    ''' the evtTotal v2_01_02 namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_02")>  _
    Public Class ReinfEvtTotalInfoTotalIdeEstabRRecRepAD
        
        ''' <summary>
        ''' Stays Nothing when the element is absent from the XML being read, and a Nothing value is
        ''' left out of the output when writing.
        ''' </summary>
        Private cnpjAssocDespField As String
        
        Private nmEmprExtField As String
        
        ''' <summary>
        ''' Amounts are kept as strings, so the decimal format of the XML text is neither checked
        ''' nor normalised, and any arithmetic needs its own parsing.
        ''' </summary>
        Private vlrTotalRepField As String
        
        Private cRRecRepADField As String
        
        Private vlrCRRecRepADField As String
        
        Private vlrCRRecRepADSuspField As String
        
        ''' <summary>
        ''' Element names come straight from the property names. The capitalisation of CRRecRepAD is
        ''' therefore part of the XML contract.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property cnpjAssocDesp() As String
            Get
                Return Me.cnpjAssocDespField
            End Get
            Set
                Me.cnpjAssocDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property nmEmprExt() As String
            Get
                Return Me.nmEmprExtField
            End Get
            Set
                Me.nmEmprExtField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrTotalRep() As String
            Get
                Return Me.vlrTotalRepField
            End Get
            Set
                Me.vlrTotalRepField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set
                Me.cRRecRepADField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written output follows the Order values 3, 4 and 5, not the order in which these
        ''' properties were assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set
                Me.vlrCRRecRepADField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Every property carries an Order, and XmlSerializer rejects a type where only some
        ''' members are ordered, so a new property needs one too, here the next free value 6.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set
                Me.vlrCRRecRepADSuspField = value
            End Set
        End Property
    End Class
End Namespace
