' Maps the root element resposta, whose status and descricao attributes sit beside one SERIE child
' read into respostaSERIE. The constructor supplies an empty respostaSERIE, so a missing SERIE
' element shows up as an instance with unset fields rather than as Nothing.
Namespace BancoCentral.Xml

#Region "JURUERI-Juros de Juros"
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
     System.Xml.Serialization.XmlRootAttribute("resposta", Namespace:="", IsNullable:=False)>
    Public Class respostaWS

        Private sERIEField As respostaSERIE

        ''' <summary>
        ''' Read as SByte, so a status outside -128 to 127 makes deserialization fail.
        ''' </summary>
        Private statusField As SByte

        ''' <summary>
        ''' XmlSerializer sets this True only when the status attribute is read, and writes status
        ''' only while it is True. A status of 0 on its own can't show whether the attribute was
        ''' present.
        ''' </summary>
        Private statusFieldSpecified As Boolean

        Private descricaoField As String

        Public Sub New()
            MyBase.New()
            Me.sERIEField = New respostaSERIE()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property SERIE() As respostaSERIE
            Get
                Return Me.sERIEField
            End Get
            Set
                Me.sERIEField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property status() As SByte
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property statusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set
                Me.descricaoField = value
            End Set
        End Property
    End Class
#End Region

End Namespace
