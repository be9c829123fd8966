Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PagtoBeneficiarioPF


    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoProcRetDedSuspBenefPen
        Inherits Object

        Private _cpfDep As String

        Private _cpfDepSpecified As Boolean

        Private _vlrDepenSusp As String

        Private _vlrDepenSuspSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.cpfDepSpecified = False
            Me.vlrDepenSuspSpecified = False
        End Sub

        '''<remarks/>
        Public Property cpfDep() As String
            Get
                Return Me._cpfDep
            End Get
            Set(Value As String)
                Me._cpfDep = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cpfDepSpecified() As Boolean
            Get
                Return Me._cpfDepSpecified
            End Get
            Set(Value As Boolean)
                Me._cpfDepSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrDepenSusp() As String
            Get
                Return Me._vlrDepenSusp
            End Get
            Set(Value As String)
                Me._vlrDepenSusp = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDepenSuspSpecified() As Boolean
            Get
                Return Me._vlrDepenSuspSpecified
            End Get
            Set(Value As Boolean)
                Me._vlrDepenSuspSpecified = Value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRA
        Inherits Object

        Private _tpProcRRA As Byte

        Private _tpProcRRASpecified As Boolean

        Private _nrProcRRA As String

        Private _nrProcRRASpecified As Boolean

        Private _indOrigRec As Byte

        Private _indOrigRecSpecified As Boolean

        Private _descRRA As String

        Private _descRRASpecified As Boolean

        Private _qtdMesesRRA As String

        Private _qtdMesesRRASpecified As Boolean

        Private _cnpjOrigRecurso As String

        Private _cnpjOrigRecursoSpecified As Boolean

        Private _despProcJud As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJud

        Private _despProcJudSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpProcRRASpecified = False
            Me.nrProcRRASpecified = False
            Me.indOrigRecSpecified = False
            Me.descRRASpecified = False
            Me.qtdMesesRRASpecified = False
            Me.cnpjOrigRecursoSpecified = False
            Me.despProcJudSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpProcRRA() As Byte
            Get
                Return Me._tpProcRRA
            End Get
            Set(Value As Byte)
                Me._tpProcRRA = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpProcRRASpecified() As Boolean
            Get
                Return Me._tpProcRRASpecified
            End Get
            Set(Value As Boolean)
                Me._tpProcRRASpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property nrProcRRA() As String
            Get
                Return Me._nrProcRRA
            End Get
            Set(Value As String)
                Me._nrProcRRA = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrProcRRASpecified() As Boolean
            Get
                Return Me._nrProcRRASpecified
            End Get
            Set(Value As Boolean)
                Me._nrProcRRASpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property indOrigRec() As Byte
            Get
                Return Me._indOrigRec
            End Get
            Set(Value As Byte)
                Me._indOrigRec = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indOrigRecSpecified() As Boolean
            Get
                Return Me._indOrigRecSpecified
            End Get
            Set(Value As Boolean)
                Me._indOrigRecSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property descRRA() As String
            Get
                Return Me._descRRA
            End Get
            Set(Value As String)
                Me._descRRA = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descRRASpecified() As Boolean
            Get
                Return Me._descRRASpecified
            End Get
            Set(Value As Boolean)
                Me._descRRASpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property qtdMesesRRA() As String
            Get
                Return Me._qtdMesesRRA
            End Get
            Set(Value As String)
                Me._qtdMesesRRA = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qtdMesesRRASpecified() As Boolean
            Get
                Return Me._qtdMesesRRASpecified
            End Get
            Set(Value As Boolean)
                Me._qtdMesesRRASpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property cnpjOrigRecurso() As String
            Get
                Return Me._cnpjOrigRecurso
            End Get
            Set(Value As String)
                Me._cnpjOrigRecurso = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cnpjOrigRecursoSpecified() As Boolean
            Get
                Return Me._cnpjOrigRecursoSpecified
            End Get
            Set(Value As Boolean)
                Me._cnpjOrigRecursoSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property despProcJud() As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJud
            Get
                Return Me._despProcJud
            End Get
            Set(Value As ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJud)
                Me._despProcJud = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property despProcJudSpecified() As Boolean
            Get
                Return Me._despProcJudSpecified
            End Get
            Set(Value As Boolean)
                Me._despProcJudSpecified = Value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJud
        Inherits Object

        Private _vlrDespCustas As String

        Private _vlrDespCustasSpecified As Boolean

        Private _vlrDespAdvogados As String

        Private _vlrDespAdvogadosSpecified As Boolean

        Private _ideAdv As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJudIdeAdv)

        Private _ideAdvSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.vlrDespCustasSpecified = False
            Me.vlrDespAdvogadosSpecified = False
            Me.ideAdvSpecified = False
        End Sub

        '''<remarks/>
        Public Property vlrDespCustas() As String
            Get
                Return Me._vlrDespCustas
            End Get
            Set(Value As String)
                Me._vlrDespCustas = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDespCustasSpecified() As Boolean
            Get
                Return Me._vlrDespCustasSpecified
            End Get
            Set(Value As Boolean)
                Me._vlrDespCustasSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrDespAdvogados() As String
            Get
                Return Me._vlrDespAdvogados
            End Get
            Set(Value As String)
                Me._vlrDespAdvogados = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrDespAdvogadosSpecified() As Boolean
            Get
                Return Me._vlrDespAdvogadosSpecified
            End Get
            Set(Value As Boolean)
                Me._vlrDespAdvogadosSpecified = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ideAdv")>
        Public Property ideAdv() As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJudIdeAdv)
            Get
                Return Me._ideAdv
            End Get
            Set(Value As List(Of ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJudIdeAdv))
                Me._ideAdv = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideAdvSpecified() As Boolean
            Get
                Return Me._ideAdvSpecified
            End Get
            Set(Value As Boolean)
                Me._ideAdvSpecified = Value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoInfoRRADespProcJudIdeAdv
        Inherits Object

        Private _tpInscAdv As Byte

        Private _tpInscAdvSpecified As Boolean

        Private _nrInscAdv As String

        Private _nrInscAdvSpecified As Boolean

        Private _vlrAdv As String

        Private _vlrAdvSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscAdvSpecified = False
            Me.nrInscAdvSpecified = False
            Me.vlrAdvSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpInscAdv() As Byte
            Get
                Return Me._tpInscAdv
            End Get
            Set(Value As Byte)
                Me._tpInscAdv = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscAdvSpecified() As Boolean
            Get
                Return Me._tpInscAdvSpecified
            End Get
            Set(Value As Boolean)
                Me._tpInscAdvSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property nrInscAdv() As String
            Get
                Return Me._nrInscAdv
            End Get
            Set(Value As String)
                Me._nrInscAdv = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscAdvSpecified() As Boolean
            Get
                Return Me._nrInscAdvSpecified
            End Get
            Set(Value As Boolean)
                Me._nrInscAdvSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrAdv() As String
            Get
                Return Me._vlrAdv
            End Get
            Set(Value As String)
                Me._vlrAdv = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrAdvSpecified() As Boolean
            Get
                Return Me._vlrAdvSpecified
            End Get
            Set(Value As Boolean)
                Me._vlrAdvSpecified = Value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Public Class ReinfEvtRetPFIdeEstabIdeBenefIdePgtoInfoPgtoRendIsento
        Inherits Object

        Private _tpIsencao As Byte

        Private _tpIsencaoSpecified As Boolean

        Private _vlrIsento As String

        Private _vlrIsentoSpecified As Boolean

        Private _descRendimento As String

        Private _descRendimentoSpecified As Boolean

        Private _dtLaudo As Date

        Private _dtLaudoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpIsencaoSpecified = False
            Me.vlrIsentoSpecified = False
            Me.descRendimentoSpecified = False
            Me.dtLaudoSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpIsencao() As Byte
            Get
                Return Me._tpIsencao
            End Get
            Set(Value As Byte)
                Me._tpIsencao = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpIsencaoSpecified() As Boolean
            Get
                Return Me._tpIsencaoSpecified
            End Get
            Set(Value As Boolean)
                Me._tpIsencaoSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property vlrIsento() As String
            Get
                Return Me._vlrIsento
            End Get
            Set(Value As String)
                Me._vlrIsento = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrIsentoSpecified() As Boolean
            Get
                Return Me._vlrIsentoSpecified
            End Get
            Set(Value As Boolean)
                Me._vlrIsentoSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property descRendimento() As String
            Get
                Return Me._descRendimento
            End Get
            Set(Value As String)
                Me._descRendimento = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property descRendimentoSpecified() As Boolean
            Get
                Return Me._descRendimentoSpecified
            End Get
            Set(Value As Boolean)
                Me._descRendimentoSpecified = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtLaudo() As Date
            Get
                Return Me._dtLaudo
            End Get
            Set(Value As Date)
                Me._dtLaudo = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtLaudoSpecified() As Boolean
            Get
                Return Me._dtLaudoSpecified
            End Get
            Set(Value As Boolean)
                Me._dtLaudoSpecified = Value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4010PagtoBeneficiarioPF/v2_01_02")>
    Public Class ReinfEvtRetPFIdeEvento
        Inherits Object

        Private _indRetif As Byte

        Private _indRetifSpecified As Boolean

        Private _nrRecibo As String

        Private _nrReciboSpecified As Boolean

        Private _perApur As String

        Private _perApurSpecified As Boolean

        Private _tpAmb As Byte

        Private _tpAmbSpecified As Boolean

        Private _procEmi As Byte

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        '''<remarks/>
        Public Property indRetif() As Byte
            Get
                Return Me._indRetif
            End Get
            Set(Value As Byte)
                Me._indRetif = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(Value As Boolean)
                Me._indRetifSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set(Value As String)
                Me._nrRecibo = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(Value As Boolean)
                Me._nrReciboSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set(Value As String)
                Me._perApur = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(Value As Boolean)
                Me._perApurSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(Value As Byte)
                Me._tpAmb = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(Value As Boolean)
                Me._tpAmbSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set(Value As Byte)
                Me._procEmi = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(Value As Boolean)
                Me._procEmiSpecified = Value
            End Set
        End Property

        '''<remarks/>
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(Value As String)
                Me._verProc = Value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(Value As Boolean)
                Me._verProcSpecified = Value
            End Set
        End Property
    End Class

End Namespace
