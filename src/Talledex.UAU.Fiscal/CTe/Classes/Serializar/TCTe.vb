' Maps the CTe root element of the portalfiscal cte namespace for XmlSerializer, holding the
' infCte and infCTeSupl child elements as two nested objects. There are no Specified flags here,
' so each child is written whenever its property is not Nothing and left out when it is set to
' Nothing.
Imports System.Xml.Serialization

Namespace CTe.Classes.Serializar

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte"),
     System.Xml.Serialization.XmlRootAttribute("CTe", [Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False),
     System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TCTe

        Private infCteField As TCTeInfCte

        Private infCTeSuplField As TCTeInfCTeSupl

        ''' <summary>
        ''' Both children start as empty objects, so a fresh instance already serializes with both
        ''' child elements present.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.infCteField = New TCTeInfCte()
            Me.infCTeSuplField = New TCTeInfCTeSupl()
        End Sub

        Public Property infCte() As TCTeInfCte
            Get
                Return Me.infCteField
            End Get
            Set(ByVal value As TCTeInfCte)
                Me.infCteField = value
            End Set
        End Property

        Public Property infCTeSupl() As TCTeInfCTeSupl
            Get
                Return Me.infCTeSuplField
            End Get
            Set(ByVal value As TCTeInfCTeSupl)
                Me.infCTeSuplField = value
            End Set
        End Property

    End Class

End Namespace
