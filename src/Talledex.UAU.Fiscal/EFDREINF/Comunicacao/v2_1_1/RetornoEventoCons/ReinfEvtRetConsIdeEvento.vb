' Reads the identification block of a consultation reply in the evtRetCons v2_01_01 namespace,
' keeping only the period of assessment, as text.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoEventoCons

    '''<remarks/>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_01")>
    Public Class ReinfEvtRetConsIdeEvento

        Private perApurField As String

        ''' <summary>
        ''' Typed as String, so the year-month value (pattern YYYY-MM under xs:gYearMonth) is kept
        ''' as text with no conversion to a date type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="gYearMonth", Order:=0)>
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
