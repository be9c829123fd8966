' Holds one dedSusp entry: a Byte code, an amount string and a repeatable benefPen list, each
' gated by a Specified flag that the constructor clears. Instances are collected in the dedSusp
' list of the ProcRet type.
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
    Partial Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSusp
        Public Sub New()
            MyBase.New()
            Me.indTpDeducaoSpecified = False
            Me.vlrDedSuspSpecified = False
            Me.benefPenSpecified = False
        End Sub

        ''' <summary>
        ''' Because indTpDeducao is a Byte, its default 0 cannot be told from an assigned 0 without
        ''' indTpDeducaoSpecified.
        ''' </summary>
        Public Property indTpDeducao() As Byte

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indTpDeducaoSpecified() As Boolean

        Public Property vlrDedSusp() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDedSuspSpecified() As Boolean

        ''' <summary>
        ''' Items are written as repeated benefPen siblings directly inside this element, and only
        ''' when benefPenSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("benefPen")>
        Public Property benefPen() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSuspBenefPen)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property benefPenSpecified() As Boolean
    End Class

End Namespace
