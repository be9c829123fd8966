' Holds the result of a sales import in the shape XmlSerializer writes as the RetornoImportacao
' root element: a numeric Status, a Mensagem and the inconsistency messages. The messages are
' collected in ListaDeInconsistencias but are serialized only as the single text element
' Inconsistencias. The *Specified properties decide which of the two is written.
Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Importacao

<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1067.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute("RetornoImportacao", Namespace:="", IsNullable:=false)>  _
Public Class RetornoImportacaoVendaXml

    Private _Status As Integer
    Private _Mensagem As String
    Private _ListaDeInconsistencias As List(Of String)

    Public Sub New()
        MyBase.New
        ' Starting with an empty list lets the Inconsistencias getter enumerate it without a null
        ' check.
        Me.ListaDeInconsistencias = New List(Of String)()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Status() As Integer
        Get
            Return Me._Status
        End Get
        Set
            Me._Status = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Mensagem() As String
        Get
            Return Me._Mensagem
        End Get
        Set
            Me._Mensagem = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only in practice: the getter writes each list item followed by a line break, so items A
    ''' and B give two lines. The empty setter discards any value, including one read back by
    ''' deserialization.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Inconsistencias As String
        Get
            Dim inconsis As New StringBuilder()
            For Each item As String In Me.ListaDeInconsistencias
                inconsis.AppendLine(item)
            Next

            Return inconsis.ToString()
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property ListaDeInconsistencias() As List(Of String)
        Get
            Return Me._ListaDeInconsistencias
        End Get
        Set
            Me._ListaDeInconsistencias = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public ReadOnly Property InconsistenciasSpecified() As Boolean
        Get
            ' With an empty list the joined text is empty, so XmlSerializer omits the
            ' Inconsistencias element.
            Return Not String.IsNullOrEmpty(Me.Inconsistencias)
        End Get
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public ReadOnly Property ListaDeInconsistenciasSpecified() As Boolean
        Get
            ' Always False, so XmlSerializer never writes the list itself; its contents appear
            ' only through Inconsistencias.
            Return False
        End Get
    End Property
End Class
End Namespace
