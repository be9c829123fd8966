' Holds the foreign-payment child of the payment-information element. A Byte indicator, two
' strings and a nested endExt object each pair with an XmlIgnore'd Specified flag. The serializer
' writes a member only when its flag is True, and sets the flag when it reads that member. All
' flags start False, so the caller must set each one it wants emitted, and must create endExt
' before flagging it.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Diagnostics.DebuggerStepThroughAttribute()> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")> _
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt
        Inherits Object

        ''' <summary>
        ''' indNIF is a Byte, so it defaults to 0 instead of being absent. indNIFSpecified alone
        ''' decides whether that 0 or an assigned code is written, and a document value above 255
        ''' makes deserialization fail.
        ''' </summary>
        Private _indNIF As Byte

        Private _indNIFSpecified As Boolean = False

        ''' <summary>
        ''' nifBenef is written verbatim when its flag is True. Nothing here checks it against
        ''' indNIF, so keeping the two consistent is up to the caller.
        ''' </summary>
        Private _nifBenef As String

        Private _nifBenefSpecified As Boolean = False

        Private _frmTribut As String

        Private _frmTributSpecified As Boolean = False

        ''' <summary>
        ''' endExt starts as Nothing; its own class decides which of its members are written once
        ''' endExtSpecified is True.
        ''' </summary>
        Private _endExt As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt

        Private _endExtSpecified As Boolean = False

        Public Property indNIF() As Byte
            Get
                Return Me._indNIF
            End Get
            Set(ByVal value As Byte)
                Me._indNIF = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indNIFSpecified() As Boolean
            Get
                Return Me._indNIFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indNIFSpecified = value
            End Set
        End Property

        Public Property nifBenef() As String
            Get
                Return Me._nifBenef
            End Get
            Set(ByVal value As String)
                Me._nifBenef = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nifBenefSpecified() As Boolean
            Get
                Return Me._nifBenefSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nifBenefSpecified = value
            End Set
        End Property

        Public Property frmTribut() As String
            Get
                Return Me._frmTribut
            End Get
            Set(ByVal value As String)
                Me._frmTribut = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property frmTributSpecified() As Boolean
            Get
                Return Me._frmTributSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._frmTributSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Without an XmlElement attribute, this element takes the property name endExt.
        ''' </summary>
        Public Property endExt() As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt
            Get
                Return Me._endExt
            End Get
            Set(ByVal value As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt)
                Me._endExt = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last flag in the class; reading a document sets it only when an endExt
        ''' element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property endExtSpecified() As Boolean
            Get
                Return Me._endExtSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._endExtSpecified = value
            End Set
        End Property
    End Class
End Namespace
