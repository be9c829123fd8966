' Declares plain property classes that XmlSerializer turns into, or reads from, nested elements of
' the ReinfEvtPgtosDivs XML, one class per element level, linked by properties typed with a child
' class or a List of one. Each value property is paired with an XmlIgnore Boolean named after it
' plus Specified, which XmlSerializer checks to decide whether to write that element. Every flag
' starts False, so a caller must set both the value and its flag, or the element is silently left
' out. When reading XML, the serializer sets a flag True when it finds the matching element. The
' classes hold no logic and share no state, so properties can be set in any order.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagamentosDiversos
    ''' <summary>
    ''' One lawyer entry under the InfoRRA DespProcJud branch; its members match the PgtoPJ
    ''' InfoProcJud IdeAdvogado class below, but they are distinct types, so one cannot be assigned
    ''' where the other is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado
        ''' <summary>
        ''' As SByte it holds only -128 to 127; a larger number in incoming XML makes
        ''' deserialization throw rather than wrap.
        ''' </summary>
        Public Property tpInscAdvogado() As SByte
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscAdvogadoSpecified() As Boolean = False
        Public Property nrInscAdvogado() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscAdvogadoSpecified() As Boolean = False
        ''' <summary>
        ''' Decimal is written with invariant formatting, so 1500.75 appears as 1500.75 whatever the
        ''' thread culture.
        ''' </summary>
        Public Property vlrAdvogado() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAdvogadoSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento
        ''' <summary>
        ''' Kept as a String typed xs:integer, so the value is not bound by the range of any .NET
        ''' integer type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
        Public Property tpIsencao() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpIsencaoSpecified() As Boolean = False
        ''' <summary>
        ''' Without the flag, a Decimal cannot tell unset from zero, so this flag is what separates
        ''' omitting vlrIsento from writing 0.
        ''' </summary>
        Public Property vlrIsento() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrIsentoSpecified() As Boolean = False
        Public Property descRendimento() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descRendimentoSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ
        ''' <summary>
        ''' DataType date writes only the yyyy-MM-dd part; any time of day on the Date is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtPagto() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtPagtoSpecified() As Boolean = False
        Public Property vlrRendTributavel() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRendTributavelSpecified() As Boolean = False
        Public Property vlrRet() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetSpecified() As Boolean = False
        ''' <summary>
        ''' Each list item becomes its own infoProcJud element directly inside the parent, with no
        ''' wrapper; three items give three sibling elements, and a Nothing list gives none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProcJud")>
        Public Property infoProcJud() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud)
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcJudSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud
        Public Property nrProcJud() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcJudSpecified() As Boolean = False
        ''' <summary>
        ''' Integer carried as String, as with tpIsencao above.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
        Public Property codSusp() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codSuspSpecified() As Boolean = False
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
        Public Property indOrigemRecursos() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indOrigemRecursosSpecified() As Boolean = False
        ''' <summary>
        ''' When set and flagged, despProcJud is written as a child element whose own members follow
        ''' their own Specified flags.
        ''' </summary>
        Public Property despProcJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property despProcJudSpecified() As Boolean = False
        Public Property origemRecursos() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origemRecursosSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
        Public Property vlrDespCustas() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDespCustasSpecified() As Boolean = False
        Public Property vlrDespAdvogados() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDespAdvogadosSpecified() As Boolean = False
        ''' <summary>
        ''' Same repeated-element layout as infoProcJud: one ideAdvogado element per item, no
        ''' wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")>
        Public Property ideAdvogado() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado)
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideAdvogadoSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJudIdeAdvogado
        ''' <summary>
        ''' Same SByte range limit as the InfoRRA lawyer class.
        ''' </summary>
        Public Property tpInscAdvogado() As SByte
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscAdvogadoSpecified() As Boolean = False
        Public Property nrInscAdvogado() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscAdvogadoSpecified() As Boolean = False
        Public Property vlrAdvogado() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAdvogadoSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
        ''' <summary>
        ''' The only member of origemRecursos, so if this flag is False, a flagged origemRecursos
        ''' element is written with no content.
        ''' </summary>
        Public Property cnpjOrigemRecursos() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjOrigemRecursosSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt
        ''' <summary>
        ''' Date-only output, as with dtPagto on the PgtoPJ class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtPagto() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtPagtoSpecified() As Boolean = False
        ''' <summary>
        ''' Integer carried as String, so it is written as xs:integer.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
        Public Property tpRendimento() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpRendimentoSpecified() As Boolean = False
        ''' <summary>
        ''' A plain String with no DataType, so unlike tpRendimento it is written as ordinary
        ''' xs:string text.
        ''' </summary>
        Public Property formaTributacao() As String
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property formaTributacaoSpecified() As Boolean = False
        Public Property vlrPgto() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrPgtoSpecified() As Boolean = False
        Public Property vlrRet() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRetSpecified() As Boolean = False
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtPgtosDivsIdeBenefInfoResidExt
        ''' <summary>
        ''' Nested element; infoEnderSpecified must be True as well as this being set for the
        ''' element to be written.
        ''' </summary>
        Public Property infoEnder() As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoEnder
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoEnderSpecified() As Boolean = False
        Public Property infoFiscal() As ReinfEvtPgtosDivsIdeBenefInfoResidExtInfoFiscal
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoFiscalSpecified() As Boolean = False
    End Class
End Namespace
