Imports System

''' <summary>
''' Representa uma propriedade como sendo um campo de uma tabela
''' </summary>
<AttributeUsageAttribute(AttributeTargets.Property)>
Public Class FieldsAttribute
    Inherits System.Attribute

    Public Sub New()

    End Sub

    Public Sub New(field As String)

        Me.FieldName = field

    End Sub

#Region "Properties"

    Private _FieldName As String
    Public Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal value As String)
            _FieldName = value
        End Set
    End Property

#End Region

End Class
