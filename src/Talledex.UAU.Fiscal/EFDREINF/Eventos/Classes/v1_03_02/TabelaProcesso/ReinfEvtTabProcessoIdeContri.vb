' Carries tpInsc and nrInsc as a two-field identification block for the TabelaProcesso event. The
' XmlSerializer emits each field only while its XmlIgnore Specified flag is True, and the
' constructor leaves both flags False.
Namespace EFDREINF.Eventos.Classes.v1_03_02.TabelaProcesso
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtTabProcessoIdeContri

    ''' <summary>
    ''' UInteger cannot hold negative values. The default 0 is written if tpInscSpecified is set
    ''' True without assigning a value.
    ''' </summary>
    Private _tpInsc As UInteger

    Private _tpInscSpecified As Boolean

    Private _nrInsc As String

    Private _nrInscSpecified As Boolean

    Public Sub New()
        MyBase.New()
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
