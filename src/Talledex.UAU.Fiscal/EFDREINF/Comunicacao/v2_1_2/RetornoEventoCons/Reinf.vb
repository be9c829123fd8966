' Root of a consultation reply in the evtRetCons v2_01_02 namespace, holding the evtRetCons
' content and then an XML digital signature. The constructor pre-creates evtRetCons, so a new
' instance has it filled, and on reading it stays an empty object when the element is absent.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoEventoCons

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRetCons/v2_01_02", IsNullable:=False)>
    Public Class Reinf

        Private evtRetConsField As ReinfEvtRetCons

        Private signatureField As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

        Public Sub New()
            MyBase.New()
            Me.evtRetConsField = New ReinfEvtRetCons()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property evtRetCons() As ReinfEvtRetCons
            Get
                Return Me.evtRetConsField
            End Get
            Set(ByVal value As ReinfEvtRetCons)
                Me.evtRetConsField = value
            End Set
        End Property

        ''' <summary>
        ''' Order 1 places Signature after evtRetCons, and it is matched only in the xmldsig
        ''' namespace. A signature under another namespace is not bound, and Signature then stays
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me.signatureField = value
            End Set
        End Property
    End Class
End Namespace
