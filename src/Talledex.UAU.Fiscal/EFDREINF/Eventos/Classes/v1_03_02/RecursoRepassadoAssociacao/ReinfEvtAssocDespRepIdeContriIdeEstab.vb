' Describes one establishment for the event: tpInscEstab, nrInscEstab and a list of recursosRep
' items. All three pair with Specified flags that XmlSerializer reads by name, and the constructor
' starts them False, so nothing is written until the caller sets both value and flag. The list is
' serialized as repeated recursosRep elements placed directly under the establishment, with no
' wrapper element.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRepassadoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstab


        Private _tpInscEstab As Byte
        Private _tpInscEstabSpecified As Boolean

        Private _nrInscEstab As String
        Private _nrInscEstabSpecified As Boolean

        ''' <summary>
        ''' The constructor does not create this list; the caller must assign one before adding
        ''' items, or calling Add on recursosRep throws NullReferenceException.
        ''' </summary>
        Private _recursosRep As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)
        Private _recursosRepSpecified As Boolean


        Public Sub New()
            MyBase.New()
            Me.tpInscEstabSpecified = False
            Me.nrInscEstabSpecified = False
            Me.recursosRepSpecified = False
        End Sub

        Public Property tpInscEstab As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set(value As Byte)
                Me._tpInscEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscEstabSpecified As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' nrInscEstab is written verbatim, with no length, digit or format check.
        ''' </summary>
        Public Property nrInscEstab As String
            Get
                Return Me._nrInscEstab
            End Get
            Set(value As String)
                Me._nrInscEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscEstabSpecified As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' An empty list with recursosRepSpecified True produces no recursosRep elements; the flag
        ''' only permits output and does not create items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recursosRep")>
        Public Property recursosRep As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)
            Get
                Return Me._recursosRep
            End Get
            Set(value As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep))
                Me._recursosRep = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property recursosRepSpecified As Boolean
            Get
                Return Me._recursosRepSpecified
            End Get
            Set(value As Boolean)
                Me._recursosRepSpecified = value
            End Set
        End Property

    End Class

End Namespace
