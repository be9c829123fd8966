' Holds tpInsc as an unsigned integer and nrInsc as text so that XmlSerializer can read and write
' them. Each value has a Boolean partner named with the Specified suffix. The serializer writes
' the element only while that partner is True, and it sets the partner True when it reads the
' element back.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural

<System.Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")> _
Public Class ReinfEvtComProdIdeContri
    
    Private tpInscField As UInteger
    
    Private tpInscFieldSpecified As Boolean
    
    Private nrInscField As String
    
    Private nrInscFieldSpecified As Boolean
    
    ''' <summary>
    ''' Both flags start False, so a new instance writes neither element until the caller sets a
    ''' value and its flag. For example, assigning tpInsc = 1 alone still leaves it out of the
    ''' output.
    ''' </summary>
    Public Sub New()
        Me.tpInscSpecified = False
        Me.nrInscSpecified = False
    End Sub
    
    Public Property tpInsc() As UInteger
        Get
            Return Me.tpInscField
        End Get
        Set
            Me.tpInscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me.tpInscFieldSpecified
        End Get
        Set
            Me.tpInscFieldSpecified = value
        End Set
    End Property
    
    Public Property nrInsc() As String
        Get
            Return Me.nrInscField
        End Get
        Set
            Me.nrInscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me.nrInscFieldSpecified
        End Get
        Set
            Me.nrInscFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
