' Holds five optional members of an anonymous schema type: two strings, a Byte, a further string
' and a nested DespProcJud object. XmlSerializer emits each member only while the Boolean
' Specified flag beside it is True. The nested object is written only when despProcJudSpecified is
' True, so building the child without setting that flag drops its whole subtree from the output.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Partial Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJud
        Public Sub New()
            MyBase.New()
            Me.nrProcSpecified = False
            Me.indOrigRecSpecified = False
            Me.cnpjOrigRecursoSpecified = False
            Me.descSpecified = False
            Me.despProcJudSpecified = False
        End Sub

        Public Property nrProc() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcSpecified() As Boolean

        ''' <summary>
        ''' Because indOrigRec is a Byte, it reads 0 both when never assigned and when explicitly
        ''' set to 0. indOrigRecSpecified is what tells an absent element from a written 0.
        ''' </summary>
        Public Property indOrigRec() As Byte

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indOrigRecSpecified() As Boolean

        Public Property cnpjOrigRecurso() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjOrigRecursoSpecified() As Boolean

        Public Property desc() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descSpecified() As Boolean

        Public Property despProcJud() As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property despProcJudSpecified() As Boolean
    End Class

End Namespace
