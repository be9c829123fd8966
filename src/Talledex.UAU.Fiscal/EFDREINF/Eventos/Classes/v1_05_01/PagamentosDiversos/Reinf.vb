' Pairs one evtPgtosDivs event object with an XML digital signature for XmlSerializer. Unlike the
' other classes here it has no Specified flags, so each member is written whenever it is not
' Nothing.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class Reinf
    
    Private evtPgtosDivsField As ReinfEvtPgtosDivs
    
    Private SignatureField As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
    
    Public Sub New()
    End Sub
    
    Public Property evtPgtosDivs() As ReinfEvtPgtosDivs
        Get
            Return Me.evtPgtosDivsField
        End Get
        Set
            Me.evtPgtosDivsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The signature element is placed in the XML-signature namespace instead of the document's own
    ''' namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
        Get
            Return Me.SignatureField
        End Get
        Set
            Me.SignatureField = value
        End Set
    End Property
End Class

End Namespace
