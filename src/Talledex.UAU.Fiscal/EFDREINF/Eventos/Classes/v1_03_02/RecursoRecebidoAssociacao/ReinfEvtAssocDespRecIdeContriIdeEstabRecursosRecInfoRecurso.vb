' Holds one detail line under a received-resource entry: tpRepasse and three amounts, all stored
' as strings. Each member pairs with a Boolean that XmlSerializer checks by the "Specified" naming
' rule, writing the element only when that flag is True. The constructor starts all four flags
' False. Because every value is text, nothing here parses, sums or validates, so vlrBruto,
' vlrRetApur and vlrNRet reach the XML exactly as the caller formatted them.
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRecebidoAssociacao

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso

        ''' <summary>
        ''' tpRepasse is text rather than a number, so its characters, including any leading zeros,
        ''' are written unchanged.
        ''' </summary>
        Private _tpRepasse As String
        Private _tpRepasseSpecified As Boolean

        Private _vlrBruto As String
        Private _vlrBrutoSpecified As Boolean

        Private _vlrRetApur As String
        Private _vlrRetApurSpecified As Boolean

        Private _vlrNRet As String
        Private _vlrNRetSpecified As Boolean


        ''' <summary>
        ''' Because the constructor clears every flag, a new instance placed in a list serializes as
        ''' an empty infoRecurso element until at least one flag is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpRepasseSpecified = False
            Me.vlrBrutoSpecified = False
            Me.vlrRetApurSpecified = False
            Me.vlrNRetSpecified = False
        End Sub


        Public Property tpRepasse As String
            Get
                Return Me._tpRepasse
            End Get
            Set(value As String)
                Me._tpRepasse = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpRepasseSpecified As Boolean
            Get
                Return Me._tpRepasseSpecified
            End Get
            Set(value As Boolean)
                Me._tpRepasseSpecified = value
            End Set
        End Property


        Public Property vlrBruto As String
            Get
                Return Me._vlrBruto
            End Get
            Set(value As String)
                Me._vlrBruto = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrBrutoSpecified As Boolean
            Get
                Return Me._vlrBrutoSpecified
            End Get
            Set(value As Boolean)
                Me._vlrBrutoSpecified = value
            End Set
        End Property


        Public Property vlrRetApur As String
            Get
                Return Me._vlrRetApur
            End Get
            Set(value As String)
                Me._vlrRetApur = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrRetApurSpecified As Boolean
            Get
                Return Me._vlrRetApurSpecified
            End Get
            Set(value As Boolean)
                Me._vlrRetApurSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' A null vlrNRet with vlrNRetSpecified True is still a possible state, since the class
        ''' keeps no rule tying the value and its flag together.
        ''' </summary>
        Public Property vlrNRet As String
            Get
                Return Me._vlrNRet
            End Get
            Set(value As String)
                Me._vlrNRet = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrNRetSpecified As Boolean
            Get
                Return Me._vlrNRetSpecified
            End Get
            Set(value As Boolean)
                Me._vlrNRetSpecified = value
            End Set
        End Property

    End Class

End Namespace
