' Root object that combines an event identification, a contributor identification and a
' ReinfEvtExclusaoInfoExclusao as child elements, plus an id attribute. Each part has a Specified
' flag that XmlSerializer checks before writing it, and the constructor sets all four flags False.
' A caller must therefore assign each part and set its flag before serialization emits it. The
' identification parts use the shared Tipos types, not the ReinfEvtExclusaoIdeEvento and
' ReinfEvtExclusaoIdeContri classes in this namespace.
Namespace EFDREINF.Eventos.Classes.v1_04_02.Exclusao

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtExclusao

        ''' <summary>
        ''' Typed as the shared Tipos.TIdeEvento, so the element content follows that type's members
        ''' rather than ReinfEvtExclusaoIdeEvento's.
        ''' </summary>
        Private ideEventoField As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEvento

        Private ideEventoFieldSpecified As Boolean

        ''' <summary>
        ''' Typed as the shared Tipos.TIdeContribuinte, not ReinfEvtExclusaoIdeContri.
        ''' </summary>
        Private ideContriField As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte

        Private ideContriFieldSpecified As Boolean

        ''' <summary>
        ''' Nested object whose own flags decide which of its elements appear inside infoExclusao.
        ''' </summary>
        Private infoExclusaoField As ReinfEvtExclusaoInfoExclusao

        Private infoExclusaoFieldSpecified As Boolean

        Private idField As String

        Private idFieldSpecified As Boolean

        ''' <summary>
        ''' All four flags start False, so a fresh instance serializes as a bare element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEventoFieldSpecified = false
            Me.ideContriFieldSpecified = false
            Me.infoExclusaoFieldSpecified = false
            Me.idFieldSpecified = false
        End Sub

        Public Property ideEvento() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set
                Me.ideEventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me.ideEventoFieldSpecified
            End Get
            Set
                Me.ideEventoFieldSpecified = value
            End Set
        End Property

        Public Property ideContri() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me.ideContriField
            End Get
            Set
                Me.ideContriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me.ideContriFieldSpecified
            End Get
            Set
                Me.ideContriFieldSpecified = value
            End Set
        End Property

        Public Property infoExclusao() As ReinfEvtExclusaoInfoExclusao
            Get
                Return Me.infoExclusaoField
            End Get
            Set
                Me.infoExclusaoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoExclusaoSpecified() As Boolean
            Get
                Return Me.infoExclusaoFieldSpecified
            End Get
            Set
                Me.infoExclusaoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of this element instead of a child element. Being typed xs:ID,
        ''' its text must be a valid XML name (no spaces, no leading digit) and unique within the
        ''' document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' When this is False the id attribute is left out entirely, even if id holds text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me.idFieldSpecified
            End Get
            Set
                Me.idFieldSpecified = value
            End Set
        End Property

    End Class

End Namespace
