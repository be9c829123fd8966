' Holds a numeric type code and a string number for one XML element. XmlSerializer writes each of
' them only when its paired XmlIgnore'd ...Specified flag is True, and the constructor starts both
' flags False.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols

Namespace EFDREINF.Eventos.Classes.Exclusao
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtExclusaoIdeContri

    ''' <summary>
    ''' UInteger accepts any non-negative 32-bit value. Whatever code is set is written, including
    ''' 0, once tpInscSpecified is True.
    ''' </summary>
    Private _tpInsc As UInteger

    Private _tpInscSpecified As Boolean

    Private _nrInsc As String

    Private _nrInscSpecified As Boolean

    Public Sub New()
        Me.tpInscSpecified = False
        Me.nrInscSpecified = False
    End Sub

    Public Property tpInsc() As UInteger
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The number is kept as a string, so leading zeros survive the round trip. No format or length
    ''' check happens here.
    ''' </summary>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property
End Class
End Namespace
