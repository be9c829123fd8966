' Carries tpEvento, nrRecEvt and perApur for ReinfEvtExclusao.infoExclusao, each with a Specified
' flag that XmlSerializer consults before writing and sets when reading. All three values are
' Strings, so no parsing or format checking happens in this class. The constructor starts the
' flags False, so callers set each value and its flag together.
Namespace EFDREINF.Eventos.Classes.v1_04_02.Exclusao
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtExclusaoInfoExclusao

        ''' <summary>
        ''' Stored and written as plain text, with no check of its content.
        ''' </summary>
        Private tpEventoField As String

        Private tpEventoFieldSpecified As Boolean

        Private nrRecEvtField As String

        Private nrRecEvtFieldSpecified As Boolean

        ''' <summary>
        ''' A String rather than a Date, so its text is written exactly as supplied, and any period
        ''' format must be produced by the caller.
        ''' </summary>
        Private perApurField As String

        Private perApurFieldSpecified As Boolean

        ''' <summary>
        ''' All three flags start False, so an unset instance emits an empty infoExclusao element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpEventoFieldSpecified = false
            Me.nrRecEvtFieldSpecified = false
            Me.perApurFieldSpecified = false
        End Sub

        Public Property tpEvento() As String
            Get
                Return Me.tpEventoField
            End Get
            Set
                Me.tpEventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpEventoSpecified() As Boolean
            Get
                Return Me.tpEventoFieldSpecified
            End Get
            Set
                Me.tpEventoFieldSpecified = value
            End Set
        End Property

        Public Property nrRecEvt() As String
            Get
                Return Me.nrRecEvtField
            End Get
            Set
                Me.nrRecEvtField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrRecEvtSpecified() As Boolean
            Get
                Return Me.nrRecEvtFieldSpecified
            End Get
            Set
                Me.nrRecEvtFieldSpecified = value
            End Set
        End Property

        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set
                Me.perApurField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me.perApurFieldSpecified
            End Get
            Set
                Me.perApurFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
