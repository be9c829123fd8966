' Describes one beneficiary inside the payments event. It holds a payment code, the beneficiary's
' registration type and number, a name, and three child blocks for foreign residence, an illness
' report date and the payments themselves. It uses the same value-plus-Specified-flag pattern as
' its parent. XmlSerializer writes a member only while its flag is True, and sets the flag when it
' reads the matching element. Leaving a flag False drops that member from the output even if a
' value was assigned.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos

<Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenef

    Private _codPgto As String
    Private _codPgtoSpecified As Boolean

    Private _tpInscBenef As SByte
    Private _tpInscBenefSpecified As Boolean

    Private _nrInscBenef As String
    Private _nrInscBenefSpecified As Boolean

    Private _nmRazaoBenef As String
    Private _nmRazaoBenefSpecified As Boolean

    Private _infoResidExt As ReinfEvtPgtosDivsIdeBenefInfoResidExt
    Private _infoResidExtSpecified As Boolean

    Private _infoMolestia As ReinfEvtPgtosDivsIdeBenefInfoMolestia
    Private _infoMolestiaSpecified As Boolean

    Private _infoPgto As ReinfEvtPgtosDivsIdeBenefInfoPgto
    Private _infoPgtoSpecified As Boolean

    ''' <summary>
    ''' All seven flags start False, so a beneficiary that has not been filled in serializes as an
    ''' empty element.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.codPgtoSpecified = False
        Me.tpInscBenefSpecified = False
        Me.nrInscBenefSpecified = False
        Me.nmRazaoBenefSpecified = False
        Me.infoResidExtSpecified = False
        Me.infoMolestiaSpecified = False
        Me.infoPgtoSpecified = False
    End Sub

    ''' <summary>
    ''' Held as a String but declared as xs:integer in the XML. The class itself does no numeric
    ''' check on the text, so the caller must supply digits only.
    ''' </summary>
    <XmlElement(DataType:="integer")>
    Public Property codPgto() As String
        Get
            Return Me._codPgto
        End Get
        Set
            Me._codPgto = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property codPgtoSpecified() As Boolean
        Get
            Return Me._codPgtoSpecified
        End Get
        Set
            Me._codPgtoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' SByte maps to xs:byte, which limits the value to -128 through 127. As a value type it reads
    ''' 0 when never assigned. For that reason tpInscBenefSpecified, not the value, decides whether
    ''' the element is written.
    ''' </summary>
    Public Property tpInscBenef() As SByte
        Get
            Return Me._tpInscBenef
        End Get
        Set
            Me._tpInscBenef = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property tpInscBenefSpecified() As Boolean
        Get
            Return Me._tpInscBenefSpecified
        End Get
        Set
            Me._tpInscBenefSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text with no format or length check in this class.
    ''' </summary>
    Public Property nrInscBenef() As String
        Get
            Return Me._nrInscBenef
        End Get
        Set
            Me._nrInscBenef = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property nrInscBenefSpecified() As Boolean
        Get
            Return Me._nrInscBenefSpecified
        End Get
        Set
            Me._nrInscBenefSpecified = value
        End Set
    End Property

    Public Property nmRazaoBenef() As String
        Get
            Return Me._nmRazaoBenef
        End Get
        Set
            Me._nmRazaoBenef = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property nmRazaoBenefSpecified() As Boolean
        Get
            Return Me._nmRazaoBenefSpecified
        End Get
        Set
            Me._nmRazaoBenefSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' For these reference-type children, a Nothing value is not written. A filled object whose
    ''' flag is False is skipped as well.
    ''' </summary>
    Public Property infoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoResidExt
        Get
            Return Me._infoResidExt
        End Get
        Set
            Me._infoResidExt = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property infoResidExtSpecified() As Boolean
        Get
            Return Me._infoResidExtSpecified
        End Get
        Set
            Me._infoResidExtSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning an illness block is not enough on its own. infoMolestiaSpecified must also be True
    ''' for its report date to reach the XML.
    ''' </summary>
    Public Property infoMolestia() As ReinfEvtPgtosDivsIdeBenefInfoMolestia
        Get
            Return Me._infoMolestia
        End Get
        Set
            Me._infoMolestia = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property infoMolestiaSpecified() As Boolean
        Get
            Return Me._infoMolestiaSpecified
        End Get
        Set
            Me._infoMolestiaSpecified = value
        End Set
    End Property

    Public Property infoPgto() As ReinfEvtPgtosDivsIdeBenefInfoPgto
        Get
            Return Me._infoPgto
        End Get
        Set
            Me._infoPgto = value
        End Set
    End Property

    ''' <summary>
    ''' Set this True after filling infoPgto. Otherwise every establishment and payment beneath it
    ''' is left out of the output.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property infoPgtoSpecified() As Boolean
        Get
            Return Me._infoPgtoSpecified
        End Get
        Set
            Me._infoPgtoSpecified = value
        End Set
    End Property

End Class
End Namespace
