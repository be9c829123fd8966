' Holds the serializable shape of one service-provider block of an XML event, with its invoices
' and two lists of retention-process entries, for XmlSerializer to write or read. The provider
' class owns lists of the invoice class and of the two process classes, and each invoice owns a
' list of service-type entries. The serializer writes each class's members in declaration order.
' Every value property is paired with an XmlIgnore Boolean named after it plus Specified, which
' the serializer checks before writing the value and sets when it reads one. All those flags start
' False, so a caller must set each flag it wants emitted, in addition to filling the value.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.TomadorServicos

    '''<observacoes>
    ''' Não pode haver notas fiscais duplicadas no mesmo periodo de apuração
    ''' Uma chave de apuração com um mesmo fornecedor a soma do valor dos impostos não pode superar o valor bruto
    ''' Não pode ser enviado um mesmo processo de suspensão para um mesmo CNPJ do prestador (CNPJ a respeito dos tipos de processos de retenção)
    ''' Estes serviçoes que estão sendo prestados não podem estar contratados na tabela de fornecedores/contratos (na fornecedores não consta como serviço prestado com pessoa jurídica)
    ''' Não pode ser determinadas proibições de apuração
    ''' Proibição de notas de serviços para receber de profissionais associados
    ''' </observacoes>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServ

        ''' <summary>
        ''' Stored and written as text exactly as given; nothing in this class checks its length or
        ''' characters, so any formatting or validation has to happen before assignment.
        ''' </summary>
        Private _cnpjPrestador As String
        Private _cnpjPrestadorSpecified As Boolean
        ''' <summary>
        ''' The totals are strings rather than numbers, so the serializer writes them verbatim: the
        ''' decimal separator and the number of places come from whoever builds the string, and this
        ''' class can do no arithmetic or range check on them.
        ''' </summary>
        Private _vlrTotalBruto As String
        Private _vlrTotalBrutoSpecified As Boolean
        Private _vlrTotalBaseRet As String
        Private _vlrTotalBaseRetSpecified As Boolean
        Private _vlrTotalRetPrinc As String
        Private _vlrTotalRetPrincSpecified As Boolean
        Private _vlrTotalRetAdic As String
        Private _vlrTotalRetAdicSpecified As Boolean
        Private _vlrTotalNRetPrinc As String
        Private _vlrTotalNRetPrincSpecified As Boolean
        Private _vlrTotalNRetAdic As String
        Private _vlrTotalNRetAdicSpecified As Boolean
        ''' <summary>
        ''' A Byte cannot be Nothing, so zero is both the default and a possible real value; only
        ''' indCPRBSpecified tells the serializer whether the element is present. For example,
        ''' leaving indCPRB at 0 without setting the flag writes no indCPRB element at all, while
        ''' setting the flag writes it with the value 0.
        ''' </summary>
        Private _indCPRB As Byte
        Private _indCPRBSpecified As Boolean
        ''' <summary>
        ''' Lists start as Nothing, so a caller creates the list before adding items, and the paired
        ''' Specified flag decides whether any of it is written.
        ''' </summary>
        Private _nfs As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs)
        Private _nfsSpecified As Boolean
        Private _infoProcRetPr As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr)
        Private _infoProcRetPrSpecified As Boolean
        Private _infoProcRetAd As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd)
        Private _infoProcRetAdSpecified As Boolean

        ''' <summary>
        ''' Every Specified flag starts False, so a newly built instance serializes to an element
        ''' with no children until values and their flags are set. Boolean fields already default to
        ''' False; these assignments go through the properties and make that starting point
        ''' explicit.
        ''' </summary>
        Public Sub New()
            cnpjPrestadorSpecified = False
            vlrTotalBrutoSpecified = False
            vlrTotalBaseRetSpecified = False
            vlrTotalRetPrincSpecified = False
            vlrTotalRetAdicSpecified = False
            vlrTotalNRetPrincSpecified = False
            vlrTotalNRetAdicSpecified = False
            indCPRBSpecified = False
            nfsSpecified = False
            infoProcRetPrSpecified = False
            infoProcRetAdSpecified = False
        End Sub

        Public Property cnpjPrestador() As String
            Get
                Return _cnpjPrestador
            End Get
            Set(value As String)
                _cnpjPrestador = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer recognises the Specified
        ''' suffix, uses the flag to decide whether cnpjPrestador is written, and sets it to True
        ''' when it reads that element. For example, assigning cnpjPrestador but leaving this flag
        ''' False produces no cnpjPrestador element.
        ''' </summary>
        <XmlIgnore()>
        Public Property cnpjPrestadorSpecified() As Boolean
            Get
                Return _cnpjPrestadorSpecified
            End Get
            Set(value As Boolean)
                _cnpjPrestadorSpecified = value
            End Set
        End Property

        Public Property vlrTotalBruto() As String
            Get
                Return _vlrTotalBruto
            End Get
            Set(value As String)
                _vlrTotalBruto = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrTotalBrutoSpecified() As Boolean
            Get
                Return _vlrTotalBrutoSpecified
            End Get
            Set(value As Boolean)
                _vlrTotalBrutoSpecified = value
            End Set
        End Property

        Public Property vlrTotalBaseRet() As String
            Get
                Return _vlrTotalBaseRet
            End Get
            Set(value As String)
                _vlrTotalBaseRet = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrTotalBaseRetSpecified() As Boolean
            Get
                Return _vlrTotalBaseRetSpecified
            End Get
            Set(value As Boolean)
                _vlrTotalBaseRetSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetPrinc() As String
            Get
                Return _vlrTotalRetPrinc
            End Get
            Set(value As String)
                _vlrTotalRetPrinc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrTotalRetPrincSpecified() As Boolean
            Get
                Return _vlrTotalRetPrincSpecified
            End Get
            Set(value As Boolean)
                _vlrTotalRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalRetAdic() As String
            Get
                Return _vlrTotalRetAdic
            End Get
            Set(value As String)
                _vlrTotalRetAdic = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrTotalRetAdicSpecified() As Boolean
            Get
                Return _vlrTotalRetAdicSpecified
            End Get
            Set(value As Boolean)
                _vlrTotalRetAdicSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetPrinc() As String
            Get
                Return _vlrTotalNRetPrinc
            End Get
            Set(value As String)
                _vlrTotalNRetPrinc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrTotalNRetPrincSpecified() As Boolean
            Get
                Return _vlrTotalNRetPrincSpecified
            End Get
            Set(value As Boolean)
                _vlrTotalNRetPrincSpecified = value
            End Set
        End Property

        Public Property vlrTotalNRetAdic() As String
            Get
                Return _vlrTotalNRetAdic
            End Get
            Set(value As String)
                _vlrTotalNRetAdic = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrTotalNRetAdicSpecified() As Boolean
            Get
                Return _vlrTotalNRetAdicSpecified
            End Get
            Set(value As Boolean)
                _vlrTotalNRetAdicSpecified = value
            End Set
        End Property

        Public Property indCPRB() As Byte
            Get
                Return _indCPRB
            End Get
            Set(value As Byte)
                _indCPRB = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property indCPRBSpecified() As Boolean
            Get
                Return _indCPRBSpecified
            End Get
            Set(value As Boolean)
                _indCPRBSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list makes each item a repeated nfs element placed directly inside this
        ''' block, with no wrapping collection element; three invoices give three consecutive nfs
        ''' elements.
        ''' </summary>
        <XmlElement("nfs")>
        Public Property nfs() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs)
            Get
                Return _nfs
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs))
                _nfs = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property nfsSpecified() As Boolean
            Get
                Return _nfsSpecified
            End Get
            Set(value As Boolean)
                _nfsSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Uses the same flat layout as nfs: each item becomes one infoProcRetPr element, and these
        ''' follow all nfs elements because the serializer writes members in declaration order.
        ''' </summary>
        <XmlElement("infoProcRetPr")>
        Public Property infoProcRetPr() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr)
            Get
                Return _infoProcRetPr
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr))
                _infoProcRetPr = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property infoProcRetPrSpecified() As Boolean
            Get
                Return _infoProcRetPrSpecified
            End Get
            Set(value As Boolean)
                _infoProcRetPrSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written last in this block, after the infoProcRetPr elements, with one element per item.
        ''' The remarks above forbid sending the same suspension process twice for one provider, but
        ''' a List accepts duplicate items, so that rule has to hold before items are added.
        ''' </summary>
        <XmlElement("infoProcRetAd")>
        Public Property infoProcRetAd() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd)
            Get
                Return _infoProcRetAd
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd))
                _infoProcRetAd = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property infoProcRetAdSpecified() As Boolean
            Get
                Return _infoProcRetAdSpecified
            End Get
            Set(value As Boolean)
                _infoProcRetAdSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Serializes one entry of the infoProcRetAd list. It follows the same pattern of four values,
    ''' each with its own flag, as the principal-retention class below.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetAd

        ''' <summary>
        ''' This is a Byte like indCPRB, so zero and unset look the same, and tpProcRetAdicSpecified
        ''' decides whether the element appears.
        ''' </summary>
        Private _tpProcRetAdic As Byte
        Private _tpProcRetAdicSpecified As Boolean
        Private _nrProcRetAdic As String
        Private _nrProcRetAdicSpecified As Boolean
        ''' <summary>
        ''' A ULong holds only non-negative whole numbers. As with the other value types, its
        ''' default 0 is written only when codSuspAdicSpecified is True.
        ''' </summary>
        Private _codSuspAdic As ULong
        Private _codSuspAdicSpecified As Boolean
        Private _valorAdic As String
        Private _valorAdicSpecified As Boolean

        ''' <summary>
        ''' Starts with all four flags False, so an entry added to the parent list without setting
        ''' any flag serializes as an empty infoProcRetAd element.
        ''' </summary>
        Public Sub New()
            tpProcRetAdicSpecified = False
            nrProcRetAdicSpecified = False
            codSuspAdicSpecified = False
            valorAdicSpecified = False
        End Sub

        Public Property tpProcRetAdic() As Byte
            Get
                Return _tpProcRetAdic
            End Get
            Set(value As Byte)
                _tpProcRetAdic = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property tpProcRetAdicSpecified() As Boolean
            Get
                Return _tpProcRetAdicSpecified
            End Get
            Set(value As Boolean)
                _tpProcRetAdicSpecified = value
            End Set
        End Property

        Public Property nrProcRetAdic() As String
            Get
                Return _nrProcRetAdic
            End Get
            Set(value As String)
                _nrProcRetAdic = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property nrProcRetAdicSpecified() As Boolean
            Get
                Return _nrProcRetAdicSpecified
            End Get
            Set(value As Boolean)
                _nrProcRetAdicSpecified = value
            End Set
        End Property

        Public Property codSuspAdic() As ULong
            Get
                Return _codSuspAdic
            End Get
            Set(value As ULong)
                _codSuspAdic = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property codSuspAdicSpecified() As Boolean
            Get
                Return _codSuspAdicSpecified
            End Get
            Set(value As Boolean)
                _codSuspAdicSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The amount is kept as preformatted text, like the provider totals, and nothing here
        ''' links it to vlrTotalRetAdic on the parent.
        ''' </summary>
        Public Property valorAdic() As String
            Get
                Return _valorAdic
            End Get
            Set(value As String)
                _valorAdic = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property valorAdicSpecified() As Boolean
            Get
                Return _valorAdicSpecified
            End Get
            Set(value As Boolean)
                _valorAdicSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Matches the additional-retention class above member for member, but holds the entries of the
    ''' infoProcRetPr list.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServInfoProcRetPr

        Private _tpProcRetPrinc As Byte
        Private _tpProcRetPrincSpecified As Boolean
        Private _nrProcRetPrinc As String
        Private _nrProcRetPrincSpecified As Boolean
        ''' <summary>
        ''' Behaves like codSuspAdic: an unsigned whole number whose default 0 reaches the XML only
        ''' when its flag is True.
        ''' </summary>
        Private _codSuspPrinc As ULong
        Private _codSuspPrincSpecified As Boolean
        Private _valorPrinc As String
        Private _valorPrincSpecified As Boolean

        ''' <summary>
        ''' All four flags start False, so each value an entry needs in the output requires its flag
        ''' set alongside it.
        ''' </summary>
        Public Sub New()
            tpProcRetPrincSpecified = False
            nrProcRetPrincSpecified = False
            codSuspPrincSpecified = False
            valorPrincSpecified = False
        End Sub

        Public Property tpProcRetPrinc() As Byte
            Get
                Return _tpProcRetPrinc
            End Get
            Set(value As Byte)
                _tpProcRetPrinc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property tpProcRetPrincSpecified() As Boolean
            Get
                Return _tpProcRetPrincSpecified
            End Get
            Set(value As Boolean)
                _tpProcRetPrincSpecified = value
            End Set
        End Property

        Public Property nrProcRetPrinc() As String
            Get
                Return _nrProcRetPrinc
            End Get
            Set(value As String)
                _nrProcRetPrinc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property nrProcRetPrincSpecified() As Boolean
            Get
                Return _nrProcRetPrincSpecified
            End Get
            Set(value As Boolean)
                _nrProcRetPrincSpecified = value
            End Set
        End Property

        Public Property codSuspPrinc() As ULong
            Get
                Return _codSuspPrinc
            End Get
            Set(value As ULong)
                _codSuspPrinc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property codSuspPrincSpecified() As Boolean
            Get
                Return _codSuspPrincSpecified
            End Get
            Set(value As Boolean)
                _codSuspPrincSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' valorPrinc is text, and the serializer writes it only when valorPrincSpecified is True,
        ''' so an entry that carries only a process type and number leaves it out.
        ''' </summary>
        Public Property valorPrinc() As String
            Get
                Return _valorPrinc
            End Get
            Set(value As String)
                _valorPrinc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property valorPrincSpecified() As Boolean
            Get
                Return _valorPrincSpecified
            End Get
            Set(value As Boolean)
                _valorPrincSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Describes one invoice under the provider. Each instance becomes one nfs element, and its own
    ''' infoTpServ list nests a further level of repeated elements inside it.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfs

        Private _serie As String
        Private _serieSpecified As Boolean
        Private _numDocto As String
        Private _numDoctoSpecified As Boolean
        ''' <summary>
        ''' Date is a value type whose default is its minimum value rather than Nothing, so an unset
        ''' date looks like a real one. dtEmissaoNFSpecified is what keeps it out of the XML until
        ''' it is filled.
        ''' </summary>
        Private _dtEmissaoNF As Date
        Private _dtEmissaoNFSpecified As Boolean
        ''' <summary>
        ''' The gross amount for each invoice is held as text. The parent's vlrTotalBruto is a
        ''' separate string and is not computed from these values.
        ''' </summary>
        Private _vlrBruto As String
        Private _vlrBrutoSpecified As Boolean
        Private _obs As String
        Private _obsSpecified As Boolean
        Private _infoTpServ As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ)
        Private _infoTpServSpecified As Boolean

        ''' <summary>
        ''' With all six flags False, a new invoice writes an empty nfs element until the caller
        ''' sets each flag next to its value.
        ''' </summary>
        Public Sub New()
            serieSpecified = False
            numDoctoSpecified = False
            dtEmissaoNFSpecified = False
            vlrBrutoSpecified = False
            obsSpecified = False
            infoTpServSpecified = False
        End Sub

        Public Property serie() As String
            Get
                Return _serie
            End Get
            Set(value As String)
                _serie = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property serieSpecified() As Boolean
            Get
                Return _serieSpecified
            End Get
            Set(value As Boolean)
                _serieSpecified = value
            End Set
        End Property

        Public Property numDocto() As String
            Get
                Return _numDocto
            End Get
            Set(value As String)
                _numDocto = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property numDoctoSpecified() As Boolean
            Get
                Return _numDoctoSpecified
            End Get
            Set(value As Boolean)
                _numDoctoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType date makes the serializer write only year, month and day in XML Schema date
        ''' form and drop the time of day, so two values that differ only in time produce the same
        ''' text.
        ''' </summary>
        <XmlElement(DataType:="date")>
        Public Property dtEmissaoNF() As Date
            Get
                Return _dtEmissaoNF
            End Get
            Set(value As Date)
                _dtEmissaoNF = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property dtEmissaoNFSpecified() As Boolean
            Get
                Return _dtEmissaoNFSpecified
            End Get
            Set(value As Boolean)
                _dtEmissaoNFSpecified = value
            End Set
        End Property

        Public Property vlrBruto() As String
            Get
                Return _vlrBruto
            End Get
            Set(value As String)
                _vlrBruto = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vlrBrutoSpecified() As Boolean
            Get
                Return _vlrBrutoSpecified
            End Get
            Set(value As Boolean)
                _vlrBrutoSpecified = value
            End Set
        End Property

        Public Property obs() As String
            Get
                Return _obs
            End Get
            Set(value As String)
                _obs = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property obsSpecified() As Boolean
            Get
                Return _obsSpecified
            End Get
            Set(value As Boolean)
                _obsSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each item becomes one infoTpServ element nested directly inside this invoice's nfs
        ''' element, after obs, following declaration order.
        ''' </summary>
        <XmlElement("infoTpServ")>
        Public Property infoTpServ() As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ)
            Get
                Return _infoTpServ
            End Get
            Set(value As List(Of ReinfEvtServTomInfoServTomIdeEstabObraIdePrestServNfsInfoTpServ))
                _infoTpServ = value
            End Set
        End Property

        ''' <summary>
        ''' Like nfsSpecified on the parent, this flag must be True for the list to be written, even
        ''' when items have been added.
        ''' </summary>
        <XmlIgnore()>
        Public Property infoTpServSpecified() As Boolean
            Get
                Return _infoTpServSpecified
            End Get
            Set(value As Boolean)
                _infoTpServSpecified = value
            End Set
        End Property

    End Class

End Namespace
