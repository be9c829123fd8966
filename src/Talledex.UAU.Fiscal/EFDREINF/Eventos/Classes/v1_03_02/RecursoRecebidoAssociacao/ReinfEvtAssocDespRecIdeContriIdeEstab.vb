' Models one establishment block for XML serialization. It holds a Byte tpInscEstab, a string
' nrInscEstab, and a list of received-resource items, each of which carries its own nested detail
' list. Each value pairs with a Boolean that XmlSerializer reads through the "<member>Specified"
' naming convention. When writing, a member is emitted only if its flag is True, and when reading,
' the flag is set True whenever the element is present. The constructor clears every flag, so a
' caller must set both the value and its flag before serializing, or that element is left out.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRecebidoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtAssocDespRecIdeContriIdeEstab

        ''' <summary>
        ''' Byte limits the value to 0 through 255; while tpInscEstabSpecified is False, the default
        ''' 0 is never written.
        ''' </summary>
        Private _tpInscEstab As Byte
        Private _tpInscEstabSpecified As Boolean

        Private _nrInscEstab As String
        Private _nrInscEstabSpecified As Boolean

        ''' <summary>
        ''' This is Nothing until assigned, because the constructor creates no list, so callers must
        ''' build one before adding items.
        ''' </summary>
        Private _recursosRec As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec)
        Private _recursosRecSpecified As Boolean


        Public Sub New()

            Me.tpInscEstabSpecified = False
            Me.nrInscEstabSpecified = False
            Me.recursosRecSpecified = False

        End Sub


        Public Property tpInscEstab As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set(value As Byte)
                Me._tpInscEstab = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscEstabSpecified As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscEstabSpecified = value
            End Set
        End Property


        Public Property nrInscEstab As String
            Get
                Return Me._nrInscEstab
            End Get
            Set(value As String)
                Me._nrInscEstab = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscEstabSpecified As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscEstabSpecified = value
            End Set
        End Property


        <System.Xml.Serialization.XmlElementAttribute("recursosRec")>
        Public Property recursosRec As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec)
            Get
                Return Me._recursosRec
            End Get
            Set(value As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec))
                Me._recursosRec = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property recursosRecSpecified As Boolean
            Get
                Return Me._recursosRecSpecified
            End Get
            Set(value As Boolean)
                Me._recursosRecSpecified = value
            End Set
        End Property

    End Class

End Namespace
