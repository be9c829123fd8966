' Holds two string amounts and a list of ideAdv items that the XmlSerializer maps to an anonymous
' element type in the evt4020PagtoBeneficiarioPJ v2_01_02 namespace. It is reached through the
' despProcJud property of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud. Each member has
' a Specified flag that gates its output, and all of these flags start False.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
    <Serializable(), _
        DebuggerStepThrough(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
        System.ComponentModel.DesignerCategoryAttribute("code"), _
        System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
            Namespace:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")> _
    Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud

        ''' <summary>
        ''' Amounts are held as strings, so the serializer writes them exactly as stored; the
        ''' decimal separator and the number of digits are set by whatever code fills them.
        ''' </summary>
        Private _vlrDespCusta As String

        Private _vlrDespCustaSpecified As Boolean

        Private _vlrDespAdvogados As String

        Private _vlrDespAdvogadosSpecified As Boolean

        ''' <summary>
        ''' The constructor does not create this list, so it stays Nothing until a list is assigned
        ''' or deserialization fills it.
        ''' </summary>
        Private _ideAdv As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv)

        Private _ideAdvSpecified As Boolean

        ''' <summary>
        ''' Clearing the three flags means neither amount nor any ideAdv item is written until its
        ''' flag is set.
        ''' </summary>
        Public Sub New()
            vlrDespCustaSpecified = False
            vlrDespAdvogadosSpecified = False
            ideAdvSpecified = False
        End Sub

        Public Property vlrDespCusta() As String
            Get
                Return _vlrDespCusta
            End Get
            Set(ByVal value As String)
                _vlrDespCusta = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property vlrDespCustaSpecified() As Boolean
            Get
                Return _vlrDespCustaSpecified
            End Get
            Set(ByVal value As Boolean)
                _vlrDespCustaSpecified = value
            End Set
        End Property

        Public Property vlrDespAdvogados() As String
            Get
                Return _vlrDespAdvogados
            End Get
            Set(ByVal value As String)
                _vlrDespAdvogados = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property vlrDespAdvogadosSpecified() As Boolean
            Get
                Return _vlrDespAdvogadosSpecified
            End Get
            Set(ByVal value As Boolean)
                _vlrDespAdvogadosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list writes each item as its own ideAdv element directly under this one,
        ''' with no wrapping element. For example, two items produce two sibling ideAdv elements,
        ''' and on reading each element becomes one list item in document order.
        ''' </summary>
        <XmlElement("ideAdv")> _
        Public Property ideAdv() As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv)
            Get
                Return _ideAdv
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv))
                _ideAdv = value
            End Set
        End Property

        ''' <summary>
        ''' This single flag covers the whole list: if it is False, no ideAdv element is written,
        ''' however many items the list holds.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ideAdvSpecified() As Boolean
            Get
                Return _ideAdvSpecified
            End Get
            Set(ByVal value As Boolean)
                _ideAdvSpecified = value
            End Set
        End Property

    End Class

End Namespace
