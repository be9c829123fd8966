' Holds tpAmb, procEmi and verProc, each guarded by a Specified flag that XmlSerializer reads
' before writing the element and sets after reading it. All three flags start False in the
' constructor, so values and flags must be set together for anything to be emitted.
Namespace EFDREINF.Eventos.Classes.v1_04_02.Exclusao
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtExclusaoIdeEvento
        ''' <summary>
        ''' UInteger, unlike the Byte used for the same-named member of
        ''' ReinfEvtEspDesportivoIdeEvento, so a value above 255 fits here but not there.
        ''' </summary>
        Private tpAmbField As UInteger

        Private tpAmbFieldSpecified As Boolean

        Private procEmiField As UInteger

        Private procEmiFieldSpecified As Boolean

        Private verProcField As String

        Private verProcFieldSpecified As Boolean

        ''' <summary>
        ''' Clears all three flags, so the element serializes empty until members are opted in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbFieldSpecified = false
            Me.procEmiFieldSpecified = false
            Me.verProcFieldSpecified = false
        End Sub

        Public Property tpAmb() As UInteger
            Get
                Return Me.tpAmbField
            End Get
            Set
                Me.tpAmbField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me.tpAmbFieldSpecified
            End Get
            Set
                Me.tpAmbFieldSpecified = value
            End Set
        End Property

        Public Property procEmi() As UInteger
            Get
                Return Me.procEmiField
            End Get
            Set
                Me.procEmiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me.procEmiFieldSpecified
            End Get
            Set
                Me.procEmiFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' String text is written verbatim; when verProcSpecified is False it is omitted regardless
        ''' of content.
        ''' </summary>
        Public Property verProc() As String
            Get
                Return Me.verProcField
            End Get
            Set
                Me.verProcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me.verProcFieldSpecified
            End Get
            Set
                Me.verProcFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
