' Wraps a single optional string element, vIS, for XmlSerializer; it is written only when
' vISSpecified is True, and the constructor leaves that flag False so a new instance starts empty.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TISTot
        Private _vIS As String

        Private _vISSpecified As Boolean

        Public Sub New()
            vISSpecified = False
        End Sub

        Public Property vIS() As String
            Get
                Return Me._vIS
            End Get
            Set
                Me._vIS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vISSpecified() As Boolean
            Get
                Return Me._vISSpecified
            End Get
            Set
                Me._vISSpecified = value
            End Set
        End Property
    End Class
End Namespace
