' Holds one named tag: its origin class, its dictionary of property-to-column items, and the
' reflection target, method and parameters of its query. Optional parent settings, TagPai,
' OrigemTagPai, CampoProcura and IndexValor, tell RecordManager which parent column to inject at
' which parameter position.
Imports Talledex.UAU.Comp.Utilitarios.Dicionario.Item

Namespace Utilitarios.Dicionario.Item
Public Class Tag
    ''' <summary>
    ''' Leaves the name, ClasseOrigem and Dicionario as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' ClasseOrigem stays Nothing. VB string equality treats Nothing as equal to "", so this tag
    ''' also matches lookups with an empty origin.
    ''' </summary>
    Public Sub New(tag As String)
        MyClass.nomeTagValue = tag
        MyClass.DicionarioCarregado = False
        MyClass.Dicionario = New Dictionary(Of String, ItemTag)
    End Sub
    Public Sub New(tag As String, classeOrigem As String)
        MyClass.nomeTagValue = tag
        Me._ClasseOrigem = classeOrigem
        MyClass.DicionarioCarregado = False
        MyClass.Dicionario = New Dictionary(Of String, ItemTag)
    End Sub
    Private nomeTagValue As String
    Public ReadOnly Property NomeTag() As String
        Get
            Return nomeTagValue
        End Get
    End Property
    Private _ClasseOrigem As String
    Public ReadOnly Property ClasseOrigem() As String
        Get
            Return _ClasseOrigem
        End Get
    End Property

    Public Property DicionarioCarregado() As Boolean
    Public Property Dicionario() As Dictionary(Of String, ItemTag)
    Public Property MetodoConsulta() As String
    Public Property InstanciaConsulta() As Object
    Public Property PametrosConsulta() As Object()
    Public Property TagPai() As String
    Public Property OrigemTagPai() As String
    Public Property CampoProcura() As String
    Public Property IndexValor() As Integer
End Class
End Namespace
