' Wraps the single choice inside the infoProcesso element. Item holds an inclusao, alteracao or
' exclusao object, and ItemSpecified decides whether it is written at all.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.TabelaProcesso
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtTabProcessoInfoProcesso

    Private _Item As Object
    Private _ItemSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.ItemSpecified = False
    End Sub

    ''' <summary>
    ''' The serializer picks the element name from the runtime type, so an Item of type
    ''' ReinfEvtTabProcessoInfoProcessoAlteracao is written as alteracao. On reading, the element
    ''' name picks the type. Any type other than these three in Item makes serialization throw
    ''' InvalidOperationException.
    ''' </summary>
    <XmlElementAttribute("alteracao", GetType(ReinfEvtTabProcessoInfoProcessoAlteracao)),
     XmlElementAttribute("exclusao", GetType(ReinfEvtTabProcessoInfoProcessoExclusao)),
     XmlElementAttribute("inclusao", GetType(ReinfEvtTabProcessoInfoProcessoInclusao))>
    Public Property Item() As Object
        Get
            Return Me._Item
        End Get
        Set
            Me._Item = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property ItemSpecified() As Boolean
        Get
            Return Me._ItemSpecified
        End Get
        Set
            Me._ItemSpecified = value
        End Set
    End Property
End Class
End Namespace
