' Models one deduction entry that the parent payment-information class holds in its detDed list,
' each entry being written as its own detDed element. Every member pairs a value with an
' XmlIgnore'd Specified flag that starts False. An entry therefore writes no child elements until
' the caller sets those flags, and reading XML sets the flags for the elements found. Amounts are
' strings copied verbatim, the type code is a Byte, and benefPen leads to one nested child object.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Diagnostics.DebuggerStepThroughAttribute()> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")> _
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDed
        Inherits Object

        ''' <summary>
        ''' A Byte always holds a number, 0 by default. Only indTpDeducaoSpecified distinguishes an
        ''' unset code from a real 0, and values above 255 in a document fail deserialization.
        ''' </summary>
        Private _indTpDeducao As Byte

        Private _indTpDeducaoSpecified As Boolean = False

        ''' <summary>
        ''' The amount is kept as text, so the caller formats it before assignment, and the string
        ''' appears unchanged in the vlrDeducao element.
        ''' </summary>
        Private _vlrDeducao As String

        Private _vlrDeducaoSpecified As Boolean = False

        Private _infoEntid As String

        Private _infoEntidSpecified As Boolean = False

        ''' <summary>
        ''' Like every String member here, nrInscPrevComp is written only when its flag is True,
        ''' whatever the string holds.
        ''' </summary>
        Private _nrInscPrevComp As String

        Private _nrInscPrevCompSpecified As Boolean = False

        Private _vlrPatrocFunp As String

        Private _vlrPatrocFunpSpecified As Boolean = False

        ''' <summary>
        ''' benefPen starts as Nothing; a caller must create the child object and set
        ''' benefPenSpecified for it to be written.
        ''' </summary>
        Private _benefPen As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDedBenefPen

        Private _benefPenSpecified As Boolean = False

        Public Property indTpDeducao() As Byte
            Get
                Return Me._indTpDeducao
            End Get
            Set(ByVal value As Byte)
                Me._indTpDeducao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property indTpDeducaoSpecified() As Boolean
            Get
                Return Me._indTpDeducaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indTpDeducaoSpecified = value
            End Set
        End Property

        Public Property vlrDeducao() As String
            Get
                Return Me._vlrDeducao
            End Get
            Set(ByVal value As String)
                Me._vlrDeducao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrDeducaoSpecified() As Boolean
            Get
                Return Me._vlrDeducaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrDeducaoSpecified = value
            End Set
        End Property

        Public Property infoEntid() As String
            Get
                Return Me._infoEntid
            End Get
            Set(ByVal value As String)
                Me._infoEntid = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoEntidSpecified() As Boolean
            Get
                Return Me._infoEntidSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoEntidSpecified = value
            End Set
        End Property

        Public Property nrInscPrevComp() As String
            Get
                Return Me._nrInscPrevComp
            End Get
            Set(ByVal value As String)
                Me._nrInscPrevComp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscPrevCompSpecified() As Boolean
            Get
                Return Me._nrInscPrevCompSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscPrevCompSpecified = value
            End Set
        End Property

        Public Property vlrPatrocFunp() As String
            Get
                Return Me._vlrPatrocFunp
            End Get
            Set(ByVal value As String)
                Me._vlrPatrocFunp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vlrPatrocFunpSpecified() As Boolean
            Get
                Return Me._vlrPatrocFunpSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrPatrocFunpSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The explicit element name here matches the property name, so the element is written as
        ''' benefPen.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("benefPen")> _
        Public Property benefPen() As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDedBenefPen
            Get
                Return Me._benefPen
            End Get
            Set(ByVal value As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoDetDedBenefPen)
                Me._benefPen = value
            End Set
        End Property

        ''' <summary>
        ''' When reading, this flag comes back True only if a benefPen element was present, so code
        ''' can test it before dereferencing benefPen.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property benefPenSpecified() As Boolean
            Get
                Return Me._benefPenSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._benefPenSpecified = value
            End Set
        End Property
    End Class
End Namespace
