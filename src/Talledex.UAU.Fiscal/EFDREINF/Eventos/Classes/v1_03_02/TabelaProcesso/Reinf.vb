' Defines the root Reinf element of the evtTabProcesso event in its versioned schema namespace. It
' wraps one ReinfEvtTabProcesso and an optional XML signature. The constructor creates the event
' object so callers can fill it at once. Signature starts as Nothing and is left out of the XML
' until a SignatureType is assigned, which is then written in the xmldsig namespace.
Imports System.Xml.Serialization
Imports System.CodeDom.Compiler
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Eventos.Classes.v1_03_02.TabelaProcesso

<GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v1_03_02"), _
  XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v1_03_02", IsNullable:=False)> _
Public Class Reinf
    Private _evtTabProcesso As ReinfEvtTabProcesso
    Private _Signature As SignatureType

    Public Sub New()
        MyBase.New()
        ' Creating the event here means evtTabProcesso is never Nothing right after construction,
        ' unless a caller assigns Nothing later.
        Me._evtTabProcesso = New ReinfEvtTabProcesso
    End Sub

    Public Property evtTabProcesso() As ReinfEvtTabProcesso
        Get
            Return Me._evtTabProcesso
        End Get
        Set(value As ReinfEvtTabProcesso)
            Me._evtTabProcesso = value
        End Set
    End Property

    <XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
    Public Property Signature() As SignatureType
        Get
            Return Me._Signature
        End Get
        Set(value As SignatureType)
            Me._Signature = value
        End Set
    End Property

End Class

End Namespace
