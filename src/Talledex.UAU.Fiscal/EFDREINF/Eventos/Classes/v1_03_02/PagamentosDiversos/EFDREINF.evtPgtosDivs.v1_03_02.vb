' Plain data classes that XmlSerializer turns into, and reads back from, the nested XML groups of
' a payments event: lawyer identification, source of funds, RRA details with court costs, exempt
' income, and PJ payments with their court cases. Each value property has a companion XmlIgnore
' Boolean whose name ends in Specified. The serializer writes an element only when that flag is
' True, and it sets the flag when it reads the element, so callers must set both the value and its
' flag. Every flag starts False, so a new object serializes with no child elements.
Imports System.Xml.Serialization
Namespace EFDREINF.Eventos.Classes.v1_03_02.PagamentosDiversos

''' <summary>
''' Identifies one lawyer inside a court-case cost group. It has the same shape as the ideAdvogado
''' class under the RRA costs group, but the two are distinct types and cannot be swapped in code.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado
    ''' <summary>
    ''' A value type is never Nothing, so without its flag a zero here cannot be told apart from a
    ''' missing element. SByte limits the code to the range -128 to 127.
    ''' </summary>
    Public Property tpInscAdvogado As SByte
    <XmlIgnore()> Public Property tpInscAdvogadoSpecified As Boolean = False
    Public Property nrInscAdvogado As String
    ''' <summary>
    ''' For a String, setting the value alone is not enough: a non-empty nrInscAdvogado is still
    ''' left out of the XML while this flag is False.
    ''' </summary>
    <XmlIgnore()> Public Property nrInscAdvogadoSpecified As Boolean = False
    Public Property vlrAdvogado As Decimal
    <XmlIgnore()> Public Property vlrAdvogadoSpecified As Boolean = False
End Class

<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos
    Public Property cnpjOrigemRecursos As String
    <XmlIgnore()> Public Property cnpjOrigemRecursosSpecified As Boolean = False
End Class

''' <summary>
''' RRA group for an individual's payment. despProcJud nests the court-cost amounts and their
''' lawyers one level below.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA
    Public Property tpProcRRA As SByte
    <XmlIgnore()> Public Property tpProcRRASpecified As Boolean = False
    Public Property nrProcRRA As String
    <XmlIgnore()> Public Property nrProcRRASpecified As Boolean = False
    ''' <summary>
    ''' DataType integer on a String gives the element the xs:integer schema type, while the value
    ''' is kept as text rather than converted to a number.
    ''' </summary>
    <XmlElement(DataType:="integer")> Public Property codSusp As String
    <XmlIgnore()> Public Property codSuspSpecified As Boolean = False
    Public Property natRRA As String
    <XmlIgnore()> Public Property natRRASpecified As Boolean = False
    <XmlElement(DataType:="integer")> Public Property qtdMesesRRA As String
    <XmlIgnore()> Public Property qtdMesesRRASpecified As Boolean = False
    ''' <summary>
    ''' A nested group is written only when despProcJud holds an object and despProcJudSpecified is
    ''' True, so both must be set.
    ''' </summary>
    Public Property despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
    <XmlIgnore()> Public Property despProcJudSpecified As Boolean = False
End Class

<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
    Public Property vlrDespCustas As Decimal
    <XmlIgnore()> Public Property vlrDespCustasSpecified As Boolean = False
    Public Property vlrDespAdvogados As Decimal
    <XmlIgnore()> Public Property vlrDespAdvogadosSpecified As Boolean = False
    ''' <summary>
    ''' XmlElement on a List writes each lawyer as a repeated ideAdvogado element directly inside
    ''' despProcJud, with no wrapping list element. An empty list writes nothing, even when the flag
    ''' is True.
    ''' </summary>
    <XmlElement("ideAdvogado")> Public Property ideAdvogado As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado)
    <XmlIgnore()> Public Property ideAdvogadoSpecified As Boolean = False
End Class

<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado
    Public Property tpInscAdvogado As SByte
    <XmlIgnore()> Public Property tpInscAdvogadoSpecified As Boolean = False
    Public Property nrInscAdvogado As String
    <XmlIgnore()> Public Property nrInscAdvogadoSpecified As Boolean = False
    Public Property vlrAdvogado As Decimal
    <XmlIgnore()> Public Property vlrAdvogadoSpecified As Boolean = False
End Class

<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento
    ''' <summary>
    ''' The exempt-income type code is held as text under an integer schema type, in the same way as
    ''' codSusp.
    ''' </summary>
    <XmlElement(DataType:="integer")> Public Property tpIsencao As String
    <XmlIgnore()> Public Property tpIsencaoSpecified As Boolean = False
    Public Property vlrIsento As Decimal
    <XmlIgnore()> Public Property vlrIsentoSpecified As Boolean = False
    Public Property descRendimento As String
    <XmlIgnore()> Public Property descRendimentoSpecified As Boolean = False
End Class

<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ
    ''' <summary>
    ''' DataType date writes only the calendar day, in yyyy-MM-dd form, so any time portion of
    ''' dtPagto is dropped from the XML.
    ''' </summary>
    <XmlElement(DataType:="date")> Public Property dtPagto As DateTime
    <XmlIgnore()> Public Property dtPagtoSpecified As Boolean = False
    Public Property vlrRendTributavel As Decimal
    <XmlIgnore()> Public Property vlrRendTributavelSpecified As Boolean = False
    Public Property vlrRet As Decimal
    <XmlIgnore()> Public Property vlrRetSpecified As Boolean = False
    ''' <summary>
    ''' Each court case becomes its own infoProcJud element beside the payment amounts. The list
    ''' starts as Nothing, so it must be created before cases are added.
    ''' </summary>
    <XmlElement("infoProcJud")> Public Property infoProcJud As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud)
    <XmlIgnore()> Public Property infoProcJudSpecified As Boolean = False
End Class

<Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud
    Public Property nrProcJud As String
    <XmlIgnore()> Public Property nrProcJudSpecified As Boolean = False
    <XmlElement(DataType:="integer")> Public Property codSusp As String
    <XmlIgnore()> Public Property codSuspSpecified As Boolean = False
    ''' <summary>
    ''' Nothing here ties indOrigemRecursos to whether origemRecursos is filled. Each one is written
    ''' only according to its own Specified flag.
    ''' </summary>
    <XmlElement(DataType:="integer")> Public Property indOrigemRecursos As String
    <XmlIgnore()> Public Property indOrigemRecursosSpecified As Boolean = False
    Public Property despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
    <XmlIgnore()> Public Property despProcJudSpecified As Boolean = False
    Public Property origemRecursos As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
    <XmlIgnore()> Public Property origemRecursosSpecified As Boolean = False
End Class
End Namespace
