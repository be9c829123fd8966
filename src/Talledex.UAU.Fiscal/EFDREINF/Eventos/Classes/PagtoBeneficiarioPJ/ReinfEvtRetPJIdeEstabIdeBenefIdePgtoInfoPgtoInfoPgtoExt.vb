' Holds the values that the XmlSerializer reads and writes for an anonymous element type in the
' evt4020PagtoBeneficiarioPJ v2_01_02 namespace, with one property per child element: indNIF,
' nifBenef, relFontPg, frmTribut and the nested endExt object. Each value property is paired with
' a Boolean flag whose name ends in Specified. The serializer checks that flag before writing the
' element and sets it to True when it reads one. The constructor clears all five flags, so a new
' instance serializes with none of these children until a caller assigns a value and sets its
' flag.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
    <Serializable(), _
        DebuggerStepThrough(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
        System.ComponentModel.DesignerCategoryAttribute("code"), _
        System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
            Namespace:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")> _
    Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExt

        ''' <summary>
        ''' Byte has no empty state, so 0 is both the default and a real value; only
        ''' _indNIFSpecified tells the two apart.
        ''' </summary>
        Private _indNIF As Byte

        Private _indNIFSpecified As Boolean

        Private _nifBenef As String

        Private _nifBenefSpecified As Boolean

        Private _relFontPg As String

        Private _relFontPgSpecified As Boolean

        Private _frmTribut As String

        Private _frmTributSpecified As Boolean

        Private _endExt As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt

        Private _endExtSpecified As Boolean

        ''' <summary>
        ''' Every flag starts False, so each element must be switched on explicitly; assigning a
        ''' value alone does not make it appear in the output.
        ''' </summary>
        Public Sub New()
            indNIFSpecified = False
            nifBenefSpecified = False
            relFontPgSpecified = False
            frmTributSpecified = False
            endExtSpecified = False
        End Sub

        ''' <summary>
        ''' Example: indNIF = 0 with indNIFSpecified False writes no indNIF element, and with the
        ''' flag True the element is written holding 0.
        ''' </summary>
        Public Property indNIF() As Byte
            Get
                Return _indNIF
            End Get
            Set(ByVal value As Byte)
                _indNIF = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still pairs it with
        ''' indNIF through the Specified suffix.
        ''' </summary>
        <XmlIgnore()> _
        Public Property indNIFSpecified() As Boolean
            Get
                Return _indNIFSpecified
            End Get
            Set(ByVal value As Boolean)
                _indNIFSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' nifBenef is written only while nifBenefSpecified is True; a value left in place with the
        ''' flag False is dropped from the output.
        ''' </summary>
        Public Property nifBenef() As String
            Get
                Return _nifBenef
            End Get
            Set(ByVal value As String)
                _nifBenef = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property nifBenefSpecified() As Boolean
            Get
                Return _nifBenefSpecified
            End Get
            Set(ByVal value As Boolean)
                _nifBenefSpecified = value
            End Set
        End Property

        Public Property relFontPg() As String
            Get
                Return _relFontPg
            End Get
            Set(ByVal value As String)
                _relFontPg = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property relFontPgSpecified() As Boolean
            Get
                Return _relFontPgSpecified
            End Get
            Set(ByVal value As Boolean)
                _relFontPgSpecified = value
            End Set
        End Property

        Public Property frmTribut() As String
            Get
                Return _frmTribut
            End Get
            Set(ByVal value As String)
                _frmTribut = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property frmTributSpecified() As Boolean
            Get
                Return _frmTributSpecified
            End Get
            Set(ByVal value As Boolean)
                _frmTributSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The nested object becomes a child element named endExt, and its own flags decide which
        ''' of its fields appear; the element itself is written only if endExtSpecified is True.
        ''' </summary>
        Public Property endExt() As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt
            Get
                Return _endExt
            End Get
            Set(ByVal value As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoPgtoExtEndExt)
                _endExt = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property endExtSpecified() As Boolean
            Get
                Return _endExtSpecified
            End Get
            Set(ByVal value As Boolean)
                _endExtSpecified = value
            End Set
        End Property

    End Class

End Namespace
