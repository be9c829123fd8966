' Groups payments to residents under one establishment into two lists, one of pgtoPF entries and
' one of pgtoPJ entries. Each list has its own Specified flag. Both lists serialize flat, so every
' item becomes its own element directly under this one. On reading, the serializer fills each list
' from the matching elements it finds.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
<Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR

    Private _pgtoPF As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF)
    Private _pgtoPFSpecified As Boolean

    Private _pgtoPJ As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ)
    Private _pgtoPJSpecified As Boolean

    ''' <summary>
    ''' Both flags start False, so neither list is written until the caller turns it on.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.pgtoPFSpecified = False
        Me.pgtoPJSpecified = False
    End Sub

    ''' <summary>
    ''' Two items in pgtoPF produce two consecutive pgtoPF elements, not one wrapper holding two
    ''' children.
    ''' </summary>
    <XmlElementAttribute("pgtoPF")>
    Public Property pgtoPF() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF)
        Get
            Return Me._pgtoPF
        End Get
        Set
            Me._pgtoPF = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property pgtoPFSpecified() As Boolean
        Get
            Return Me._pgtoPFSpecified
        End Get
        Set
            Me._pgtoPFSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same flat layout as pgtoPF. This list is written only while pgtoPJSpecified is True,
    ''' whatever the list holds.
    ''' </summary>
    <XmlElementAttribute("pgtoPJ")>
    Public Property pgtoPJ() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ)
        Get
            Return Me._pgtoPJ
        End Get
        Set
            Me._pgtoPJ = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property pgtoPJSpecified() As Boolean
        Get
            Return Me._pgtoPJSpecified
        End Get
        Set
            Me._pgtoPJSpecified = value
        End Set
    End Property

End Class
End Namespace
