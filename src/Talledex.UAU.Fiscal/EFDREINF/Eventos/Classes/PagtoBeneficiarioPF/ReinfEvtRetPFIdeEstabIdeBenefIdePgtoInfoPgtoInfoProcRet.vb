' Holds nine optional members of an anonymous schema type: a Byte, seven strings and a repeatable
' dedSusp list of nested objects. XmlSerializer writes a member only when its hidden Specified
' flag is True, and sets that flag itself when reading a document that contains the element. Every
' flag starts False in the constructor, so the caller fills values and flags together. Nested
' DedSusp entries follow the same rule one level down: an entry reaches the output only when
' dedSuspSpecified is True here and that entry's own flags are set.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Partial Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRet
        Public Sub New()
            MyBase.New()
            Me.tpProcRetSpecified = False
            Me.nrProcRetSpecified = False
            Me.codSuspSpecified = False
            Me.vlrNRetidoSpecified = False
            Me.vlrDepJudSpecified = False
            Me.vlrCmpAnoCalSpecified = False
            Me.vlrCmpAnoAntSpecified = False
            Me.vlrRendSuspSpecified = False
            Me.dedSuspSpecified = False
        End Sub

        ''' <summary>
        ''' A Byte defaults to 0, so tpProcRetSpecified decides whether 0 is written or the element
        ''' is left out.
        ''' </summary>
        Public Property tpProcRet() As Byte

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRetSpecified() As Boolean

        Public Property nrProcRet() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcRetSpecified() As Boolean

        Public Property codSusp() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspSpecified() As Boolean

        ''' <summary>
        ''' This amount and the four vlr strings after it are emitted verbatim, with no numeric
        ''' parsing or formatting by this class.
        ''' </summary>
        Public Property vlrNRetido() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrNRetidoSpecified() As Boolean

        Public Property vlrDepJud() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDepJudSpecified() As Boolean

        Public Property vlrCmpAnoCal() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCmpAnoCalSpecified() As Boolean

        Public Property vlrCmpAnoAnt() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCmpAnoAntSpecified() As Boolean

        Public Property vlrRendSusp() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRendSuspSpecified() As Boolean

        ''' <summary>
        ''' Each list item becomes its own dedSusp element with no enclosing wrapper. An empty list
        ''' with the flag True therefore writes no dedSusp elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dedSusp")>
        Public Property dedSusp() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSusp)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dedSuspSpecified() As Boolean
    End Class

End Namespace
