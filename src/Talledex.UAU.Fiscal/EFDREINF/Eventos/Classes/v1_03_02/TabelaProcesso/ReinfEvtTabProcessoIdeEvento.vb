' Holds tpAmb, procEmi and verProc for the TabelaProcesso event identification. Each is paired
' with an XmlIgnore Specified flag that the XmlSerializer checks by name before writing the
' element and sets True when the element is read. The constructor starts every flag False, so a
' new instance produces no child elements.
Namespace EFDREINF.Eventos.Classes.v1_03_02.TabelaProcesso
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtTabProcessoIdeEvento

    ''' <summary>
    ''' Here tpAmb and procEmi are UInteger, unlike the Byte fields of the
    ''' RecursoRepassadoAssociacao ideEvento class, so values above 255 are accepted. The class
    ''' itself checks no range.
    ''' </summary>
    Private _tpAmb As UInteger

    Private _tpAmbSpecified As Boolean

    Private _procEmi As UInteger

    Private _procEmiSpecified As Boolean

    Private _verProc As String

    Private _verProcSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.tpAmbSpecified = False
        Me.procEmiSpecified = False
        Me.verProcSpecified = False
    End Sub

    Public Property tpAmb() As UInteger
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = value
        End Set
    End Property

    Public Property procEmi() As UInteger
        Get
            Return Me._procEmi
        End Get
        Set
            Me._procEmi = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set
            Me._procEmiSpecified = value
        End Set
    End Property

    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set
            Me._verProc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set
            Me._verProcSpecified = value
        End Set
    End Property
End Class
End Namespace
