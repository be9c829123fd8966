' Describes one infoRecurso entry of the recursosRep list, holding tpRepasse and three amounts,
' vlrBruto, vlrRetApur and vlrNRet, all as text. Each field has an XmlIgnore partner with the
' Specified suffix. The XmlSerializer writes a field only while its partner is True and sets the
' partner to True when it reads that element back.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRepassadoAssociacao
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso

    Private _tpRepasse As String

    Private _tpRepasseSpecified As Boolean

    ''' <summary>
    ''' Amounts are strings written exactly as assigned, so decimal formatting is the caller's job.
    ''' Nothing here relates vlrRetApur or vlrNRet to vlrBruto.
    ''' </summary>
    Private _vlrBruto As String

    Private _vlrBrutoSpecified As Boolean

    Private _vlrRetApur As String

    Private _vlrRetApurSpecified As Boolean

    Private _vlrNRet As String

    Private _vlrNRetSpecified As Boolean

    ''' <summary>
    ''' All four flags start False, so an entry created and added to the parent list serializes as
    ''' an empty infoRecurso element until its values are flagged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.tpRepasseSpecified = False
        Me.vlrBrutoSpecified = False
        Me.vlrRetApurSpecified = False
        Me.vlrNRetSpecified = False

    End Sub

    Public Property tpRepasse() As String
        Get
            Return Me._tpRepasse
        End Get
        Set(value As String)
            Me._tpRepasse = value
        End Set
    End Property

    ''' <summary>
    ''' The short XmlIgnore form resolves through the Imports System.Xml.Serialization line at the
    ''' top of this file.
    ''' </summary>
    <XmlIgnore> _
    Public Property tpRepasseSpecified() As Boolean
        Get
            Return Me._tpRepasseSpecified
        End Get
        Set(value As Boolean)
            Me._tpRepasseSpecified = value
        End Set
    End Property

    Public Property vlrBruto() As String
        Get
            Return Me._vlrBruto
        End Get
        Set(value As String)
            Me._vlrBruto = value
        End Set
    End Property

    <XmlIgnore> _
    Public Property vlrBrutoSpecified() As Boolean
        Get
            Return Me._vlrBrutoSpecified
        End Get
        Set(value As Boolean)
            Me._vlrBrutoSpecified = value
        End Set
    End Property

    Public Property vlrRetApur() As String
        Get
            Return Me._vlrRetApur
        End Get
        Set(value As String)
            Me._vlrRetApur = value
        End Set
    End Property

    <XmlIgnore> _
    Public Property vlrRetApurSpecified() As Boolean
        Get
            Return Me._vlrRetApurSpecified
        End Get
        Set(value As Boolean)
            Me._vlrRetApurSpecified = value
        End Set
    End Property


    Public Property vlrNRet() As String
        Get
            Return Me._vlrNRet
        End Get
        Set(value As String)
            Me._vlrNRet = value
        End Set
    End Property

    <XmlIgnore> _
    Public Property vlrNRetSpecified() As Boolean
        Get
            Return Me._vlrNRetSpecified
        End Get
        Set(value As Boolean)
            Me._vlrNRetSpecified = value
        End Set
    End Property

End Class

End Namespace
