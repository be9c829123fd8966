' Describes an XML declaration document for XmlSerializer. The root element holds a taxpayer
' element, a service element and a wrapped list of service item elements, and the Order values 0,
' 1 and 2 write them in that order. The constructor creates all three children, so a new instance
' writes them even before any data is set. AddItem appends to the list that the itensDeServico
' property exposes.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DMS

    <Serializable()>
    <GeneratedCode("System.Xml", "4.0.30319.18408")>
    <DesignerCategory("code")>
    <XmlType(AnonymousType:=True)>
    <XmlRoot([Namespace]:="", IsNullable:=False)>
    <ComClass()>
    Public Class DeclaracaoDeServicoDms

        Private contribuinteField As DeclaracaoDeServicoDmsContribuinte

        Private servicoDmsField As DeclaracaoDeServicoDmsServicoDms

        Private itensDeServicoField As List(Of DeclaracaoDeServicoDmsItemDeServico)

        Public Sub New()
            MyBase.New()
            ' The list must exist before AddItem runs; if a caller later assigns Nothing to
            ' itensDeServico, AddItem throws NullReferenceException.
            itensDeServicoField = New List(Of DeclaracaoDeServicoDmsItemDeServico)
            servicoDmsField = New DeclaracaoDeServicoDmsServicoDms
            contribuinteField = New DeclaracaoDeServicoDmsContribuinte
        End Sub

        <XmlElement(Order:=0)>
        Public Property contribuinte() As DeclaracaoDeServicoDmsContribuinte
            Get
                Return contribuinteField
            End Get
            Set(value As DeclaracaoDeServicoDmsContribuinte)
                contribuinteField = value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property servicoDms() As DeclaracaoDeServicoDmsServicoDms
            Get
                Return servicoDmsField
            End Get
            Set(value As DeclaracaoDeServicoDmsServicoDms)
                servicoDmsField = value
            End Set
        End Property

        ''' <summary>
        ''' Writes one itensDeServico wrapper element that holds one itemDeServico element for each
        ''' list entry.
        ''' </summary>
        <XmlArray(Order:=2)>
        <XmlArrayItem("itemDeServico", IsNullable:=False)>
        Public Property itensDeServico() As List(Of DeclaracaoDeServicoDmsItemDeServico)
            Get
                Return itensDeServicoField
            End Get
            Set(value As List(Of DeclaracaoDeServicoDmsItemDeServico))
                itensDeServicoField = value
            End Set
        End Property

        Public Sub AddItem(item As DeclaracaoDeServicoDmsItemDeServico)
            ' The catch rethrows the same exception with its stack unchanged.
            Try
                itensDeServico.Add(item)

            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class
End Namespace
