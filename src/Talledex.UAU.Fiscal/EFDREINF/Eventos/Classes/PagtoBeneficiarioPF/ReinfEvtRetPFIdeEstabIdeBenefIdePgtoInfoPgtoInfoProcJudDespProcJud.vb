' Holds two optional amount strings and a repeatable ideAdv list for an anonymous schema type.
' Each is gated by a Specified flag that the constructor clears.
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
    Partial Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJud
        Public Sub New()
            MyBase.New()
            Me.vlrDespCustasSpecified = False
            Me.vlrDespAdvogadosSpecified = False
            Me.ideAdvSpecified = False
        End Sub

        ''' <summary>
        ''' Amounts are Strings, so the serializer writes the text exactly as assigned. For example,
        ''' assigning "1500.00" writes 1500.00 unchanged, with no numeric formatting applied here.
        ''' </summary>
        Public Property vlrDespCustas() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDespCustasSpecified() As Boolean

        Public Property vlrDespAdvogados() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDespAdvogadosSpecified() As Boolean

        ''' <summary>
        ''' XmlElementAttribute makes each list item a sibling ideAdv element with no wrapper, so a
        ''' list of two entries writes two consecutive ideAdv elements. ideAdvSpecified must still
        ''' be True for any of them to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideAdv")>
        Public Property ideAdv() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv)

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideAdvSpecified() As Boolean
    End Class

End Namespace
