' Holds one identifier that XmlSerializer writes under either a CNPJ or a CPF element, the name
' chosen by CpfCnpjElementName, and only when CpfCnpjSpecified is True.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TNFeInfNFeAutXML
        Private _CpfCnpj As String

        Private _CpfCnpjSpecified As Boolean

        Private _CpfCnpjElementName As ItemChoiceType

        Public Sub New()
            CpfCnpjSpecified = False
        End Sub

        ''' <summary>
        ''' XmlChoiceIdentifier makes the serializer take the element name from the ItemChoiceType
        ''' value in CpfCnpjElementName and record on reading which name was found; the string
        ''' itself is not checked against the chosen kind.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)), _
          System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)), _
          System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")> _
        Public Property CpfCnpj() As String
            Get
                Return Me._CpfCnpj
            End Get
            Set
                Me._CpfCnpj = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CpfCnpjSpecified() As Boolean
            Get
                Return Me._CpfCnpjSpecified
            End Get
            Set
                Me._CpfCnpjSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CpfCnpjElementName() As ItemChoiceType
            Get
                Return Me._CpfCnpjElementName
            End Get
            Set
                Me._CpfCnpjElementName = value
            End Set
        End Property
    End Class
End Namespace
