' Holds tpInsc and nrInsc, each with a Specified flag that XmlSerializer uses to include or skip
' the element; the constructor starts both flags False.
Namespace EFDREINF.Eventos.Classes.v1_04_02.Exclusao
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtExclusaoIdeContri

        ''' <summary>
        ''' UInteger rejects negative numbers on read, and its default of 0 is indistinguishable
        ''' from "not set" without tpInscSpecified.
        ''' </summary>
        Private tpInscField As UInteger

        Private tpInscFieldSpecified As Boolean

        Private nrInscField As String

        Private nrInscFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscFieldSpecified = false
            Me.nrInscFieldSpecified = false
        End Sub

        Public Property tpInsc() As UInteger
            Get
                Return Me.tpInscField
            End Get
            Set
                Me.tpInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me.tpInscFieldSpecified
            End Get
            Set
                Me.tpInscFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so any punctuation or leading zeros in the value are written exactly as
        ''' given.
        ''' </summary>
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set
                Me.nrInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me.nrInscFieldSpecified
            End Get
            Set
                Me.nrInscFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
