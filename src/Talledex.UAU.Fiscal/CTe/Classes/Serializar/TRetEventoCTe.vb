' Maps an event result wrapper for XmlSerializer: one infEvento child element and a versao
' attribute. Each is written only when its Specified flag is True, and the serializer sets that
' flag True when it finds the member on reading.
Namespace CTe.Classes.Serializar

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=True)> _
    Public Class TRetEventoCTe

        Private _infEvento As TretEventoInfEventoCTe

        Private _infEventoSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' infEvento is created up front so its fields can be filled in place, yet with
        ''' infEventoSpecified False the whole block is left out of the output; a fresh instance
        ''' therefore serializes as an empty element.
        ''' </summary>
        Public Sub New()
            Me.infEvento = New TretEventoInfEventoCTe()
            Me.infEventoSpecified = False
            Me.versaoSpecified = False
        End Sub

        Public Property infEvento() As TretEventoInfEventoCTe
            Get
                Return Me._infEvento
            End Get
            Set(ByVal value As TretEventoInfEventoCTe)
                Me._infEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infEventoSpecified() As Boolean
            Get
                Return Me._infEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' An attribute of the wrapper element, not a child; the serializer reads and writes it as
        ''' raw text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set(ByVal value As String)
                Me._versao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

    End Class

End Namespace
