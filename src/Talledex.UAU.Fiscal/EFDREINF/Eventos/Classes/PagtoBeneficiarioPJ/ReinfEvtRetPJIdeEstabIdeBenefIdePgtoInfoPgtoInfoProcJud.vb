' Holds values that the XmlSerializer maps to an anonymous element type in the
' evt4020PagtoBeneficiarioPJ v2_01_02 namespace: nrProc, indOrigRec, cnpjOrigRecurso, desc and a
' nested despProcJud object. Each value has a Boolean flag ending in Specified that decides
' whether its element is written, and the serializer sets the flag to True on reading. The
' constructor clears every flag. Through despProcJud, the serialized tree runs from here into the
' class that holds the ideAdv list and then down to each ideAdv item.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPJ
    <Serializable(), _
        DebuggerStepThrough(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
        System.ComponentModel.DesignerCategoryAttribute("code"), _
        System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
            Namespace:="http://www.reinf.esocial.gov.br/schemas/evt4020PagtoBeneficiarioPJ/v2_01_02")> _
    Public Class ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud

        Private _nrProc As String

        Private _nrProcSpecified As Boolean

        ''' <summary>
        ''' As a Byte, indOrigRec can never be empty and cannot hold values above 255; only
        ''' indOrigRecSpecified separates "not sent" from a sent 0.
        ''' </summary>
        Private _indOrigRec As Byte

        Private _indOrigRecSpecified As Boolean

        Private _cnpjOrigRecurso As String

        Private _cnpjOrigRecursoSpecified As Boolean

        Private _desc As String

        Private _descSpecified As Boolean

        Private _despProcJud As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud

        Private _despProcJudSpecified As Boolean

        ''' <summary>
        ''' All five flags start False, so a new instance writes none of these elements until each
        ''' one is flagged.
        ''' </summary>
        Public Sub New()
            nrProcSpecified = False
            indOrigRecSpecified = False
            cnpjOrigRecursoSpecified = False
            descSpecified = False
            despProcJudSpecified = False
        End Sub

        Public Property nrProc() As String
            Get
                Return _nrProc
            End Get
            Set(ByVal value As String)
                _nrProc = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property nrProcSpecified() As Boolean
            Get
                Return _nrProcSpecified
            End Get
            Set(ByVal value As Boolean)
                _nrProcSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: with indOrigRec = 1 and indOrigRecSpecified True, an indOrigRec element holding
        ''' 1 is written; clearing the flag removes it while keeping the stored 1.
        ''' </summary>
        Public Property indOrigRec() As Byte
            Get
                Return _indOrigRec
            End Get
            Set(ByVal value As Byte)
                _indOrigRec = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property indOrigRecSpecified() As Boolean
            Get
                Return _indOrigRecSpecified
            End Get
            Set(ByVal value As Boolean)
                _indOrigRecSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Held as a string, cnpjOrigRecurso keeps leading zeros and any formatting characters just
        ''' as they were assigned.
        ''' </summary>
        Public Property cnpjOrigRecurso() As String
            Get
                Return _cnpjOrigRecurso
            End Get
            Set(ByVal value As String)
                _cnpjOrigRecurso = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property cnpjOrigRecursoSpecified() As Boolean
            Get
                Return _cnpjOrigRecursoSpecified
            End Get
            Set(ByVal value As Boolean)
                _cnpjOrigRecursoSpecified = value
            End Set
        End Property

        Public Property desc() As String
            Get
                Return _desc
            End Get
            Set(ByVal value As String)
                _desc = value
            End Set
        End Property

        ''' <summary>
        ''' If desc is set but descSpecified stays False, the text is kept in memory but never
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property descSpecified() As Boolean
            Get
                Return _descSpecified
            End Get
            Set(ByVal value As Boolean)
                _descSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning an object here without setting despProcJudSpecified leaves the whole subtree,
        ''' including any ideAdv entries, out of the output.
        ''' </summary>
        Public Property despProcJud() As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud
            Get
                Return _despProcJud
            End Get
            Set(ByVal value As ReinfEvtRetPJIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud)
                _despProcJud = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property despProcJudSpecified() As Boolean
            Get
                Return _despProcJudSpecified
            End Get
            Set(ByVal value As Boolean)
                _despProcJudSpecified = value
            End Set
        End Property

    End Class

End Namespace
