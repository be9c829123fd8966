Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado
    
    Private _tpInscAdvogado As SByte
    
    Private _tpInscAdvogadoSpecified As Boolean
    
    Private _nrInscAdvogado As String
    
    Private _nrInscAdvogadoSpecified As Boolean
    
    Private _vlrAdvogado As Decimal
    
    Private _vlrAdvogadoSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.tpInscAdvogadoSpecified = False
        Me.nrInscAdvogadoSpecified = False
        Me.vlrAdvogadoSpecified = False
    End Sub
    
    Public Property tpInscAdvogado() As SByte
        Get
            Return Me._tpInscAdvogado
        End Get
        Set
            Me._tpInscAdvogado = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscAdvogadoSpecified() As Boolean
        Get
            Return Me._tpInscAdvogadoSpecified
        End Get
        Set
            Me._tpInscAdvogadoSpecified = value
        End Set
    End Property
    
    Public Property nrInscAdvogado() As String
        Get
            Return Me._nrInscAdvogado
        End Get
        Set
            Me._nrInscAdvogado = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscAdvogadoSpecified() As Boolean
        Get
            Return Me._nrInscAdvogadoSpecified
        End Get
        Set
            Me._nrInscAdvogadoSpecified = value
        End Set
    End Property
    
    Public Property vlrAdvogado() As Decimal
        Get
            Return Me._vlrAdvogado
        End Get
        Set
            Me._vlrAdvogado = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrAdvogadoSpecified() As Boolean
        Get
            Return Me._vlrAdvogadoSpecified
        End Get
        Set
            Me._vlrAdvogadoSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos
    
    Private _cnpjOrigemRecursos As String
    
    Private _cnpjOrigemRecursosSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.cnpjOrigemRecursosSpecified = False
    End Sub
    
    Public Property cnpjOrigemRecursos() As String
        Get
            Return Me._cnpjOrigemRecursos
        End Get
        Set
            Me._cnpjOrigemRecursos = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cnpjOrigemRecursosSpecified() As Boolean
        Get
            Return Me._cnpjOrigemRecursosSpecified
        End Get
        Set
            Me._cnpjOrigemRecursosSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA
    
    Private _tpProcRRA As SByte
    
    Private _tpProcRRASpecified As Boolean
    
    Private _nrProcRRA As String
    
    Private _nrProcRRASpecified As Boolean
    
    Private _codSusp As String
    
    Private _codSuspSpecified As Boolean
    
    Private _natRRA As String
    
    Private _natRRASpecified As Boolean
    
    Private _qtdMesesRRA As String
    
    Private _qtdMesesRRASpecified As Boolean
    
    Private _despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
    
    Private _despProcJudSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.tpProcRRASpecified = False
        Me.nrProcRRASpecified = False
        Me.codSuspSpecified = False
        Me.natRRASpecified = False
        Me.qtdMesesRRASpecified = False
        Me.despProcJudSpecified = False
    End Sub
    
    Public Property tpProcRRA() As SByte
        Get
            Return Me._tpProcRRA
        End Get
        Set
            Me._tpProcRRA = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpProcRRASpecified() As Boolean
        Get
            Return Me._tpProcRRASpecified
        End Get
        Set
            Me._tpProcRRASpecified = value
        End Set
    End Property
    
    Public Property nrProcRRA() As String
        Get
            Return Me._nrProcRRA
        End Get
        Set
            Me._nrProcRRA = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrProcRRASpecified() As Boolean
        Get
            Return Me._nrProcRRASpecified
        End Get
        Set
            Me._nrProcRRASpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property codSusp() As String
        Get
            Return Me._codSusp
        End Get
        Set
            Me._codSusp = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me._codSuspSpecified
        End Get
        Set
            Me._codSuspSpecified = value
        End Set
    End Property
    
    Public Property natRRA() As String
        Get
            Return Me._natRRA
        End Get
        Set
            Me._natRRA = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property natRRASpecified() As Boolean
        Get
            Return Me._natRRASpecified
        End Get
        Set
            Me._natRRASpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property qtdMesesRRA() As String
        Get
            Return Me._qtdMesesRRA
        End Get
        Set
            Me._qtdMesesRRA = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qtdMesesRRASpecified() As Boolean
        Get
            Return Me._qtdMesesRRASpecified
        End Get
        Set
            Me._qtdMesesRRASpecified = value
        End Set
    End Property
    
    Public Property despProcJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
        Get
            Return Me._despProcJud
        End Get
        Set
            Me._despProcJud = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property despProcJudSpecified() As Boolean
        Get
            Return Me._despProcJudSpecified
        End Get
        Set
            Me._despProcJudSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
    
    Private _vlrDespCustas As Decimal
    
    Private _vlrDespCustasSpecified As Boolean
    
    Private _vlrDespAdvogados As Decimal
    
    Private _vlrDespAdvogadosSpecified As Boolean
    
    Private _ideAdvogado As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado)
    
    Private _ideAdvogadoSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.vlrDespCustasSpecified = False
        Me.vlrDespAdvogadosSpecified = False
        Me.ideAdvogadoSpecified = False
    End Sub
    
    Public Property vlrDespCustas() As Decimal
        Get
            Return Me._vlrDespCustas
        End Get
        Set
            Me._vlrDespCustas = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDespCustasSpecified() As Boolean
        Get
            Return Me._vlrDespCustasSpecified
        End Get
        Set
            Me._vlrDespCustasSpecified = value
        End Set
    End Property
    
    Public Property vlrDespAdvogados() As Decimal
        Get
            Return Me._vlrDespAdvogados
        End Get
        Set
            Me._vlrDespAdvogados = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDespAdvogadosSpecified() As Boolean
        Get
            Return Me._vlrDespAdvogadosSpecified
        End Get
        Set
            Me._vlrDespAdvogadosSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")>  _
    Public Property ideAdvogado() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado)
        Get
            Return Me._ideAdvogado
        End Get
        Set
            Me._ideAdvogado = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideAdvogadoSpecified() As Boolean
        Get
            Return Me._ideAdvogadoSpecified
        End Get
        Set
            Me._ideAdvogadoSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado
    
    Private _tpInscAdvogado As SByte
    
    Private _tpInscAdvogadoSpecified As Boolean
    
    Private _nrInscAdvogado As String
    
    Private _nrInscAdvogadoSpecified As Boolean
    
    Private _vlrAdvogado As Decimal
    
    Private _vlrAdvogadoSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.tpInscAdvogadoSpecified = False
        Me.nrInscAdvogadoSpecified = False
        Me.vlrAdvogadoSpecified = False
    End Sub
    
    Public Property tpInscAdvogado() As SByte
        Get
            Return Me._tpInscAdvogado
        End Get
        Set
            Me._tpInscAdvogado = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscAdvogadoSpecified() As Boolean
        Get
            Return Me._tpInscAdvogadoSpecified
        End Get
        Set
            Me._tpInscAdvogadoSpecified = value
        End Set
    End Property
    
    Public Property nrInscAdvogado() As String
        Get
            Return Me._nrInscAdvogado
        End Get
        Set
            Me._nrInscAdvogado = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscAdvogadoSpecified() As Boolean
        Get
            Return Me._nrInscAdvogadoSpecified
        End Get
        Set
            Me._nrInscAdvogadoSpecified = value
        End Set
    End Property
    
    Public Property vlrAdvogado() As Decimal
        Get
            Return Me._vlrAdvogado
        End Get
        Set
            Me._vlrAdvogado = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrAdvogadoSpecified() As Boolean
        Get
            Return Me._vlrAdvogadoSpecified
        End Get
        Set
            Me._vlrAdvogadoSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento
    
    Private _tpIsencao As String
    
    Private _tpIsencaoSpecified As Boolean
    
    Private _vlrIsento As Decimal
    
    Private _vlrIsentoSpecified As Boolean
    
    Private _descRendimento As String
    
    Private _descRendimentoSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.tpIsencaoSpecified = False
        Me.vlrIsentoSpecified = False
        Me.descRendimentoSpecified = False
    End Sub
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property tpIsencao() As String
        Get
            Return Me._tpIsencao
        End Get
        Set
            Me._tpIsencao = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpIsencaoSpecified() As Boolean
        Get
            Return Me._tpIsencaoSpecified
        End Get
        Set
            Me._tpIsencaoSpecified = value
        End Set
    End Property
    
    Public Property vlrIsento() As Decimal
        Get
            Return Me._vlrIsento
        End Get
        Set
            Me._vlrIsento = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrIsentoSpecified() As Boolean
        Get
            Return Me._vlrIsentoSpecified
        End Get
        Set
            Me._vlrIsentoSpecified = value
        End Set
    End Property
    
    Public Property descRendimento() As String
        Get
            Return Me._descRendimento
        End Get
        Set
            Me._descRendimento = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property descRendimentoSpecified() As Boolean
        Get
            Return Me._descRendimentoSpecified
        End Get
        Set
            Me._descRendimentoSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ
    
    Private _dtPagto As Date
    
    Private _dtPagtoSpecified As Boolean
    
    Private _vlrRendTributavel As Decimal
    
    Private _vlrRendTributavelSpecified As Boolean
    
    Private _vlrRet As Decimal
    
    Private _vlrRetSpecified As Boolean
    
    Private _infoProcJud As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud)
    
    Private _infoProcJudSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.dtPagtoSpecified = False
        Me.vlrRendTributavelSpecified = False
        Me.vlrRetSpecified = False
        Me.infoProcJudSpecified = False
    End Sub
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dtPagto() As Date
        Get
            Return Me._dtPagto
        End Get
        Set
            Me._dtPagto = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dtPagtoSpecified() As Boolean
        Get
            Return Me._dtPagtoSpecified
        End Get
        Set
            Me._dtPagtoSpecified = value
        End Set
    End Property
    
    Public Property vlrRendTributavel() As Decimal
        Get
            Return Me._vlrRendTributavel
        End Get
        Set
            Me._vlrRendTributavel = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRendTributavelSpecified() As Boolean
        Get
            Return Me._vlrRendTributavelSpecified
        End Get
        Set
            Me._vlrRendTributavelSpecified = value
        End Set
    End Property
    
    Public Property vlrRet() As Decimal
        Get
            Return Me._vlrRet
        End Get
        Set
            Me._vlrRet = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRetSpecified() As Boolean
        Get
            Return Me._vlrRetSpecified
        End Get
        Set
            Me._vlrRetSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("infoProcJud")>  _
    Public Property infoProcJud() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud)
        Get
            Return Me._infoProcJud
        End Get
        Set
            Me._infoProcJud = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcJudSpecified() As Boolean
        Get
            Return Me._infoProcJudSpecified
        End Get
        Set
            Me._infoProcJudSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud
    
    Private _nrProcJud As String
    
    Private _nrProcJudSpecified As Boolean
    
    Private _codSusp As String
    
    Private _codSuspSpecified As Boolean
    
    Private _indOrigemRecursos As String
    
    Private _indOrigemRecursosSpecified As Boolean
    
    Private _despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
    
    Private _despProcJudSpecified As Boolean
    
    Private _origemRecursos As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
    
    Private _origemRecursosSpecified As Boolean
    
    Public Sub New()
        MyBase.New()
        Me.nrProcJudSpecified = False
        Me.codSuspSpecified = False
        Me.indOrigemRecursosSpecified = False
        Me.despProcJudSpecified = False
        Me.origemRecursosSpecified = False
    End Sub
    
    Public Property nrProcJud() As String
        Get
            Return Me._nrProcJud
        End Get
        Set
            Me._nrProcJud = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrProcJudSpecified() As Boolean
        Get
            Return Me._nrProcJudSpecified
        End Get
        Set
            Me._nrProcJudSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property codSusp() As String
        Get
            Return Me._codSusp
        End Get
        Set
            Me._codSusp = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me._codSuspSpecified
        End Get
        Set
            Me._codSuspSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property indOrigemRecursos() As String
        Get
            Return Me._indOrigemRecursos
        End Get
        Set
            Me._indOrigemRecursos = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indOrigemRecursosSpecified() As Boolean
        Get
            Return Me._indOrigemRecursosSpecified
        End Get
        Set
            Me._indOrigemRecursosSpecified = value
        End Set
    End Property
    
    Public Property despProcJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
        Get
            Return Me._despProcJud
        End Get
        Set
            Me._despProcJud = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property despProcJudSpecified() As Boolean
        Get
            Return Me._despProcJudSpecified
        End Get
        Set
            Me._despProcJudSpecified = value
        End Set
    End Property
    
    Public Property origemRecursos() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
        Get
            Return Me._origemRecursos
        End Get
        Set
            Me._origemRecursos = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property origemRecursosSpecified() As Boolean
        Get
            Return Me._origemRecursosSpecified
        End Get
        Set
            Me._origemRecursosSpecified = value
        End Set
    End Property
End Class

End Namespace
