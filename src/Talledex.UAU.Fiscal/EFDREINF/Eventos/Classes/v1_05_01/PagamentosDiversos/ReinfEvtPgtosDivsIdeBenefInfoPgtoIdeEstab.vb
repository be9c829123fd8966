' Holds one establishment's payment data for XML serialization: an inscription type and number,
' plus a payment group for residents in Brazil and one for residents abroad. Each value has a
' Boolean companion named with a Specified suffix. XmlSerializer reads that companion to decide
' whether to write the element. The constructor leaves every companion False, so a caller must set
' both a value and its flag before serializing.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
''' <summary>
''' Payments for one establishment. pgtoResidBR and pgtoResidExt have independent flags, and nothing
''' here stops both or neither from being written. The caller chooses which branch applies.
''' </summary>
<Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab

    Private _tpInsc As SByte
    Private _tpInscSpecified As Boolean

    Private _nrInsc As String
    Private _nrInscSpecified As Boolean

    Private _pgtoResidBR As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR
    Private _pgtoResidBRSpecified As Boolean

    Private _pgtoResidExt As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt
    Private _pgtoResidExtSpecified As Boolean

    ''' <summary>
    ''' Setting the four flags to False only restates the Boolean default, but it makes clear that a
    ''' fresh instance serializes none of its elements.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.tpInscSpecified = False
        Me.nrInscSpecified = False
        Me.pgtoResidBRSpecified = False
        Me.pgtoResidExtSpecified = False
    End Sub

    ''' <summary>
    ''' xs:byte, range -128 to 127. The default 0 is omitted while tpInscSpecified is false.
    ''' </summary>
    Public Property tpInsc() As SByte
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML. XmlSerializer still matches it to tpInsc by name
    ''' when writing, and when reading it sets the flag True if the element was present. The other
    ''' three Specified properties work the same way.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Stays out of the XML, even when set, until nrInscSpecified is true.
    ''' </summary>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a group here does not touch pgtoResidBRSpecified, so the group is written only
    ''' once that flag is also set True.
    ''' </summary>
    Public Property pgtoResidBR() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR
        Get
            Return Me._pgtoResidBR
        End Get
        Set
            Me._pgtoResidBR = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property pgtoResidBRSpecified() As Boolean
        Get
            Return Me._pgtoResidBRSpecified
        End Get
        Set
            Me._pgtoResidBRSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' As with pgtoResidBR, pgtoResidExtSpecified must also be set True for this group to be
    ''' serialized.
    ''' </summary>
    Public Property pgtoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt
        Get
            Return Me._pgtoResidExt
        End Get
        Set
            Me._pgtoResidExt = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property pgtoResidExtSpecified() As Boolean
        Get
            Return Me._pgtoResidExtSpecified
        End Get
        Set
            Me._pgtoResidExtSpecified = value
        End Set
    End Property

End Class
End Namespace
