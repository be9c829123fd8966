' Holds the event identification block of the taxpayer totals return, whose only element is the
' period perApur.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorContribuinte

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>
    Public Class ReinfEvtTotalContribIdeEvento

        Private perApurField As String

        ''' <summary>
        ''' perApur is kept as String, so the period text is read and written exactly as it appears,
        ''' with no date parsing or formatting.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set(ByVal value As String)
                Me.perApurField = value
            End Set
        End Property
    End Class
End Namespace
