Option Strict Off
Option Explicit On

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace CTe.Classes.Serializar

    '''<remarks/>
    <System.SerializableAttribute(),
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
        System.ComponentModel.DesignerCategoryAttribute("code"),
        System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"),
        System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class rodoVeic

        Private cIntField As String

        Private rENAVAMField As String

        Private placaField As String

        Private taraField As String

        Private capKGField As String

        Private capM3Field As String

        Private tpPropField As rodoVeicTpProp

        Private tpVeicField As rodoVeicTpVeic

        Private tpRodField As rodoVeicTpRod

        Private tpCarField As rodoVeicTpCar

        Private ufField As TUfCTe

        Private propField As rodoVeicProp

        Private _cInt2 As String

        Public Sub New()
            Me.propField = New rodoVeicProp
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("cInt", GetType(String))>
        Public Property [cInt]() As String
            Get
                Return Me.cIntField
            End Get
            Set(ByVal value As String)
                Me.cIntField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("cint", GetType(String))>
        Public Property cInt2() As String
            Get
                Return Me._cInt2
            End Get
            Set(ByVal value As String)
                Me._cInt2 = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("RENAVAM", GetType(String))>
        Public Property RENAVAM() As String
            Get
                Return Me.rENAVAMField
            End Get
            Set(ByVal value As String)
                Me.rENAVAMField = value
            End Set
        End Property

        Public Function ShouldSerializeRENAVAM2() As Boolean
            Return False
        End Function

        <System.Xml.Serialization.XmlElementAttribute("RENAVAN", GetType(String))>
        Public Property RENAVAM2() As String
            Get
                Return Me.rENAVAMField
            End Get
            Set(ByVal value As String)
                Me.rENAVAMField = value
            End Set
        End Property

        '''<remarks/>
        Public Property placa() As String
            Get
                Return Me.placaField
            End Get
            Set(ByVal value As String)
                Me.placaField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tara() As String
            Get
                Return Me.taraField
            End Get
            Set(ByVal value As String)
                Me.taraField = value
            End Set
        End Property

        '''<remarks/>
        Public Property capKG() As String
            Get
                Return Me.capKGField
            End Get
            Set(ByVal value As String)
                Me.capKGField = value
            End Set
        End Property

        '''<remarks/>
        Public Property capM3() As String
            Get
                Return Me.capM3Field
            End Get
            Set(ByVal value As String)
                Me.capM3Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpProp() As rodoVeicTpProp
            Get
                Return Me.tpPropField
            End Get
            Set(ByVal value As rodoVeicTpProp)
                Me.tpPropField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpVeic() As rodoVeicTpVeic
            Get
                Return Me.tpVeicField
            End Get
            Set(ByVal value As rodoVeicTpVeic)
                Me.tpVeicField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpRod() As rodoVeicTpRod
            Get
                Return Me.tpRodField
            End Get
            Set(ByVal value As rodoVeicTpRod)
                Me.tpRodField = value
            End Set
        End Property

        '''<remarks/>
        Public Property tpCar() As rodoVeicTpCar
            Get
                Return Me.tpCarField
            End Get
            Set(ByVal value As rodoVeicTpCar)
                Me.tpCarField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UF() As TUfCTe
            Get
                Return Me.ufField
            End Get
            Set(ByVal value As TUfCTe)
                Me.ufField = value
            End Set
        End Property

        '''<remarks/>
        Public Property prop() As rodoVeicProp
            Get
                Return Me.propField
            End Get
            Set(ByVal value As rodoVeicProp)
                Me.propField = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.SerializableAttribute(),
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
        System.ComponentModel.DesignerCategoryAttribute("code"),
        System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Class rodoVeicProp

        Private itemField As String

        Private itemElementNameField As ItemChoiceTypeCTe

        Private rNTRCField As String

        Private xNomeField As String

        Private ieField As String

        Private ufField As TUfCTe

        Private tpPropField As rodoVeicPropTpProp

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String), Order:=0),
         System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String), Order:=0),
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>
        Public Property Item() As String
            Get
                Return Me.itemField
            End Get
            Set(ByVal value As String)
                Me.itemField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1),
         System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ItemElementName() As ItemChoiceTypeCTe
            Get
                Return Me.itemElementNameField
            End Get
            Set(ByVal value As ItemChoiceTypeCTe)
                Me.itemElementNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property RNTRC() As String
            Get
                Return Me.rNTRCField
            End Get
            Set(ByVal value As String)
                Me.rNTRCField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property xNome() As String
            Get
                Return Me.xNomeField
            End Get
            Set(ByVal value As String)
                Me.xNomeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property IE() As String
            Get
                Return Me.ieField
            End Get
            Set(ByVal value As String)
                Me.ieField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property UF() As TUfCTe
            Get
                Return Me.ufField
            End Get
            Set(ByVal value As TUfCTe)
                Me.ufField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property tpProp() As rodoVeicPropTpProp
            Get
                Return Me.tpPropField
            End Get
            Set(ByVal value As rodoVeicPropTpProp)
                Me.tpPropField = value
            End Set
        End Property

    End Class

End Namespace
