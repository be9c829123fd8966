' Holds one ideAdv entry for the XmlSerializer in the evt4020PagtoBeneficiarioPJ v2_01_02
' namespace: tpInscAdv, nrInscAdv and vlrAdv. Each value has its own Specified flag, which the
' constructor clears. Instances sit in the ideAdv list of
' ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud, so each one becomes a
' separate ideAdv element.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
    <Serializable(), _
        DebuggerStepThrough(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
        System.ComponentModel.DesignerCategoryAttribute("code"), _
        System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
            Namespace:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")> _
    Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv

        ''' <summary>
        ''' Because Byte defaults to 0, an unset tpInscAdv looks like a real 0; only
        ''' _tpInscAdvSpecified shows whether it is written.
        ''' </summary>
        Private _tpInscAdv As Byte

        Private _tpInscAdvSpecified As Boolean

        Private _nrInscAdv As String

        Private _nrInscAdvSpecified As Boolean

        Private _vlrAdv As String

        Private _vlrAdvSpecified As Boolean

        ''' <summary>
        ''' With every flag False, a list item left untouched serializes as an empty ideAdv element.
        ''' </summary>
        Public Sub New()
            tpInscAdvSpecified = False
            nrInscAdvSpecified = False
            vlrAdvSpecified = False
        End Sub

        Public Property tpInscAdv() As Byte
            Get
                Return _tpInscAdv
            End Get
            Set(ByVal value As Byte)
                _tpInscAdv = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property tpInscAdvSpecified() As Boolean
            Get
                Return _tpInscAdvSpecified
            End Get
            Set(ByVal value As Boolean)
                _tpInscAdvSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' nrInscAdv is text, so leading zeros survive both writing and reading.
        ''' </summary>
        Public Property nrInscAdv() As String
            Get
                Return _nrInscAdv
            End Get
            Set(ByVal value As String)
                _nrInscAdv = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property nrInscAdvSpecified() As Boolean
            Get
                Return _nrInscAdvSpecified
            End Get
            Set(ByVal value As Boolean)
                _nrInscAdvSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vlrAdv is written as stored, and no numeric check or formatting is applied here.
        ''' </summary>
        Public Property vlrAdv() As String
            Get
                Return _vlrAdv
            End Get
            Set(ByVal value As String)
                _vlrAdv = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property vlrAdvSpecified() As Boolean
            Get
                Return _vlrAdvSpecified
            End Get
            Set(ByVal value As Boolean)
                _vlrAdvSpecified = value
            End Set
        End Property

    End Class

End Namespace
