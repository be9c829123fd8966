' Serves as the root object of the event document in this namespace, holding the event body and an
' optional signature element. Neither member has a Specified flag, so XmlSerializer writes each
' one only when it is not Nothing.
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRepassadoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class Reinf

        Private _evtAssocDespRep As ReinfEvtAssocDespRep

        Private _Signature As SignatureType


        Public Sub New()
            MyBase.New()
        End Sub

        Public Property evtAssocDespRep As ReinfEvtAssocDespRep
            Get
                Return Me._evtAssocDespRep
            End Get
            Set(value As ReinfEvtAssocDespRep)
                Me._evtAssocDespRep = value
            End Set
        End Property

        ''' <summary>
        ''' Places Signature in the XML digital signature namespace, so it is written with that
        ''' namespace instead of inheriting the document's.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature As SignatureType
            Get
                Return Me._Signature
            End Get
            Set(value As SignatureType)
                Me._Signature = value
            End Set
        End Property

    End Class

End Namespace
