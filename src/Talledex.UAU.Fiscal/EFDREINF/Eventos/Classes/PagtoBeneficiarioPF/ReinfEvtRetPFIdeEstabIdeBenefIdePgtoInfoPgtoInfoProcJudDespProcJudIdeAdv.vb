' Holds one repeatable ideAdv entry of three optional members, which XmlSerializer writes only
' where the matching Specified flag is True. Instances are collected in the ideAdv list of the
' DespProcJud type.
Option Strict Off
Option Explicit On

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Partial Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcJudDespProcJudIdeAdv
        Public Sub New()
            MyBase.New()
            Me.tpInscAdvSpecified = False
            Me.nrInscAdvSpecified = False
            Me.vlrAdvSpecified = False
        End Sub

        ''' <summary>
        ''' tpInscAdv is a Byte, so an unset value and an explicit 0 look the same.
        ''' tpInscAdvSpecified marks which one is meant.
        ''' </summary>
        Public Property tpInscAdv() As Byte

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscAdvSpecified() As Boolean

        Public Property nrInscAdv() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscAdvSpecified() As Boolean

        Public Property vlrAdv() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAdvSpecified() As Boolean
    End Class
End Namespace
