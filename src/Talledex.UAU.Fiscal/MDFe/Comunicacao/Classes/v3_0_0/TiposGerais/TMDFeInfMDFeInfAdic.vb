' Models an additional-information group with two optional free-text elements, one addressed to
' the tax authority and one to the taxpayer. Each text has a Specified flag that XmlSerializer
' consults on write and sets on read, and both flags start False under New(). AnonymousType marks
' this as an unnamed nested schema type, so the class name never appears in the XML and the
' element name comes from the member that holds it.
Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

    ''' <summary>
    ''' Grupo de Informações Adicionais
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Class TMDFeInfMDFeInfAdic

        Private _infAdFisco As String
        Private _infAdFiscoSpecified As Boolean

        Private _infCpl As String
        Private _infCplSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.infAdFiscoSpecified = False
            Me.infCplSpecified = False
        End Sub

        ''' <summary>
        ''' New(True) marks both texts for output at once; fill both, or lower one flag before
        ''' serializing, so that an unfilled text stays unmarked.
        ''' </summary>
        Public Sub New(specified As Boolean)
            MyBase.New()
            Me.infAdFiscoSpecified = specified
            Me.infCplSpecified = specified
        End Sub

        ''' <summary>
        ''' Informações Adicionais de Interesse do Fisco;
        ''' </summary>
        Public Property infAdFisco() As String
            Get
                Return Me._infAdFisco
            End Get
            Set(value As String)
                ' The free text is stored and written as is; setting it leaves infAdFiscoSpecified
                ' unchanged.
                Me._infAdFisco = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property infAdFiscoSpecified() As Boolean
            Get
                Return Me._infAdFiscoSpecified
            End Get
            Set(value As Boolean)
                Me._infAdFiscoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Informações Complementares de interesse do Contribuinte.
        ''' </summary>
        Public Property infCpl() As String
            Get
                Return Me._infCpl
            End Get
            Set(value As String)
                Me._infCpl = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property infCplSpecified() As Boolean
            Get
                Return Me._infCplSpecified
            End Get
            Set(value As Boolean)
                Me._infCplSpecified = value
            End Set
        End Property

    End Class

End Namespace
