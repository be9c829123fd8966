' Represents the event body: the event identification block, the contributor block, and an id
' written as an XML attribute. Each member has a Specified flag that XmlSerializer consults, and
' the constructor clears all three. As a result, an assigned child object is still left out of the
' XML until its flag is set True. The contributor block in turn holds the establishment data
' defined in this namespace.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRepassadoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
    System.SerializableAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtAssocDespRep

        Private _ideEvento As ReinfEvtAssocDespRepIdeEvento
        Private _ideEventoSpecified As Boolean

        Private _ideContri As ReinfEvtAssocDespRepIdeContri
        Private _ideContriSpecified As Boolean

        Private _id As String
        Private _idSpecified As Boolean


        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.idSpecified = False
        End Sub

        ''' <summary>
        ''' Setting this property alone is not enough; ideEventoSpecified must also be True for the
        ''' block to be serialized.
        ''' </summary>
        Public Property ideEvento As ReinfEvtAssocDespRepIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(value As ReinfEvtAssocDespRepIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the contributor object whose ideEstab carries the establishment and its
        ''' recursosRep list.
        ''' </summary>
        Public Property ideContri As ReinfEvtAssocDespRepIdeContri
            Get
                Return Me._ideContri
            End Get
            Set(value As ReinfEvtAssocDespRepIdeContri)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlAttribute writes id as an attribute on the event element instead of as a child
        ''' element; idSpecified still decides whether it appears.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id As String
            Get
                Return Me._id
            End Get
            Set(value As String)
                Me._id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(value As Boolean)
                Me._idSpecified = value
            End Set
        End Property

    End Class

End Namespace
