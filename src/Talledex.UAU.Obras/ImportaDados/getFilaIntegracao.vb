' Two XmlSerializer-mapped classes describe a queue of integration processes.
' tcListaProcessoIntegracao is the root container, holding a list of tcDadosProcIntegracao records
' and a list of tributes. Each record carries scalar header fields, one parameter object and four
' repeated child collections, all written in the sequence given by their Order values. Optional
' elements are written only when their companion Specified flag is True, following the
' XmlSerializer convention for a Boolean property named after the member plus "Specified". The
' container's lists stay Nothing until ajx runs or a caller assigns them.
Namespace ImportaDados

    ''' <summary>
    ''' One process record of the queue. DebuggerStepThrough makes the debugger step over these
    ''' plain accessors, and every serialized member carries an Order, so any new serialized
    ''' property must also get one or XmlSerializer rejects the type.
    ''' </summary>
    <Serializable(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcDadosProcIntegracao

        Private empresaProcField As String

        Private numProcField As Integer

        Private obraProcField As String

        Private codFornProcField As Integer

        Private empPagaProcField As Integer

        ''' <summary>
        ''' Presence flags pair with the value-type fields before them: an Integer cannot be
        ''' Nothing, so a False flag is the only way to leave the element out of the XML.
        ''' </summary>
        Private empPagaProcFieldSpecified As Boolean

        Private empFaturaProcField As Integer

        Private empFaturaProcFieldSpecified As Boolean

        Private numProcUauProcField As Integer

        Private numProcUauProcFieldSpecified As Boolean

        Private logErrosProcField As String

        Private statusRegistroProcField As SByte

        Private loteRegistrosProcField As String

        Private replanejarAutomaticoProcField As SByte

        Private grupoRateioReciboProcField As Integer

        Private grupoRateioReciboProcFieldSpecified As Boolean

        Private gerarDocFiscalProcField As SByte

        ''' <summary>
        ''' The document date is kept as raw text and is not parsed into a date, so its format is
        ''' whatever the producer wrote.
        ''' </summary>
        Private dtDocFiscalProcField As String

        Private dtDocFiscalProcFieldSpecified As Boolean

        ''' <summary>
        ''' Backing store for the element named TipoProcesso, despite the field's name.
        ''' </summary>
        Private tipoDocProcfield As Integer

        Private dadosProcParamIntegracaoField As tcDadosProcParamIntegracao

        Private acrescDescProcIntegracaoField As System.Collections.Generic.List(Of tcAcrescDescProcIntegracao)

        Private parcProcIntegracaoField As System.Collections.Generic.List(Of tcParcProcIntegracao)

        Private itensProcIntegracaoField As System.Collections.Generic.List(Of tcItensProcIntegracao)

        Private itemProcSiIntegracaoField As System.Collections.Generic.List(Of tcItensProcSiIntegracao)

        ''' <summary>
        ''' Backing stores for two of the Specified properties; both start False, so EmpFaturaProc
        ''' and LoteRegistrosProc are omitted until a caller sets the flag.
        ''' </summary>
        Private _EmpFaturaProcSpecified As Boolean = False
        Private _LoteRegistrosProcSpecified As Boolean = False

        ''' <summary>
        ''' Declared as xs:integer in the schema, an unbounded type, so the value is held as a
        ''' String and is not converted to a number; this element has no Specified flag, so it is
        ''' written whenever the field is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0, DataType:="integer")>
        Public Property EmpresaProc() As String
            Get
                Return Me.empresaProcField
            End Get
            Set(value As String)
                Me.empresaProcField = value
            End Set
        End Property

        ''' <summary>
        ''' NumProc has no presence flag, so it is always written, as 0 when never set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property NumProc() As Integer
            Get
                Return Me.numProcField
            End Get
            Set(value As Integer)
                Me.numProcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property ObraProc() As String
            Get
                Return Me.obraProcField
            End Get
            Set(value As String)
                Me.obraProcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
        Public Property CodFornProc() As Integer
            Get
                Return Me.codFornProcField
            End Get
            Set(value As Integer)
                Me.codFornProcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>
        Public Property EmpPagaProc() As Integer
            Get
                Return Me.empPagaProcField
            End Get
            Set(value As Integer)
                Me.empPagaProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Governs EmpPagaProc: with False the serializer skips that element on write, and on read
        ''' it sets this to True when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EmpPagaProcSpecified() As Boolean
            Get
                Return Me.empPagaProcFieldSpecified
            End Get
            Set(value As Boolean)
                Me.empPagaProcFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>
        Public Property EmpFaturaProc() As Integer
            Get
                Return Me.empFaturaProcField
            End Get
            Set(value As Integer)
                Me.empFaturaProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes _EmpFaturaProcSpecified, so setting EmpFaturaProc alone does not emit
        ''' it; the caller must also set this to True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EmpFaturaProcSpecified() As Boolean
            Get
                Return Me._EmpFaturaProcSpecified
            End Get
            Set(value As Boolean)
                _EmpFaturaProcSpecified = value
            End Set
        End Property


        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>
        Public Property NumProcUauProc() As Integer
            Get
                Return Me.numProcUauProcField
            End Get
            Set(value As Integer)
                Me.numProcUauProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with NumProcUauProc: a record built with the default False omits that element even
        ''' when the number is non-zero.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumProcUauProcSpecified() As Boolean
            Get
                Return Me.numProcUauProcFieldSpecified
            End Get
            Set(value As Boolean)
                Me.numProcUauProcFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A String with no presence flag: a Nothing value writes no element, while an empty string
        ''' writes an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>
        Public Property LogErrosProc() As String
            Get
                Return Me.logErrosProcField
            End Get
            Set(value As String)
                Me.logErrosProcField = value
            End Set
        End Property

        ''' <summary>
        ''' SByte maps to xs:byte, so only -128 to 127 fit; like the other SByte flags below, it is
        ''' always written, as 0 when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>
        Public Property StatusRegistroProc() As SByte
            Get
                Return Me.statusRegistroProcField
            End Get
            Set(value As SByte)
                Me.statusRegistroProcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>
        Public Property LoteRegistrosProc() As String
            Get
                Return Me.loteRegistrosProcField
            End Get
            Set(value As String)
                Me.loteRegistrosProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Applies to a String member: while False, LoteRegistrosProc is left out of the XML even
        ''' if it holds text, so a caller filling the batch must set both.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property LoteRegistrosProcSpecified() As Boolean
            Get
                Return Me._LoteRegistrosProcSpecified
            End Get
            Set(value As Boolean)
                Me._LoteRegistrosProcSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' Always serialized; no presence flag exists for this SByte.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>
        Public Property ReplanejarAutomaticoProc() As SByte
            Get
                Return Me.replanejarAutomaticoProcField
            End Get
            Set(value As SByte)
                Me.replanejarAutomaticoProcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>
        Public Property GrupoRateioReciboProc() As Integer
            Get
                Return Me.grupoRateioReciboProcField
            End Get
            Set(value As Integer)
                Me.grupoRateioReciboProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls whether GrupoRateioReciboProc appears; a group of 0 with the flag True is still
        ''' written as 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property GrupoRateioReciboProcSpecified() As Boolean
            Get
                Return Me.grupoRateioReciboProcFieldSpecified
            End Get
            Set(value As Boolean)
                Me.grupoRateioReciboProcFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>
        Public Property GerarDocFiscalProc() As SByte
            Get
                Return Me.gerarDocFiscalProcField
            End Get
            Set(value As SByte)
                Me.gerarDocFiscalProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Lower-case name is the XML element name as written; renaming the property changes the
        ''' element and breaks matching with existing documents.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>
        Public Property dtDocFiscalProc() As String
            Get
                Return Me.dtDocFiscalProcField
            End Get
            Set(value As String)
                Me.dtDocFiscalProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Gates dtDocFiscalProc the same way as the Integer flags, even though a String could
        ''' express absence with Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtDocFiscalProcSpecified() As Boolean
            Get
                Return Me.dtDocFiscalProcFieldSpecified
            End Get
            Set(value As Boolean)
                Me.dtDocFiscalProcFieldSpecified = value
            End Set
        End Property


        ''' <summary>
        ''' Always emitted, since no flag exists; an unset record sends 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>
        Public Property TipoProcesso() As Integer
            Get
                Return Me.tipoDocProcfield
            End Get
            Set(value As Integer)
                Me.tipoDocProcfield = value
            End Set
        End Property

        ''' <summary>
        ''' Nested complex element; when Nothing no element is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>
        Public Property DadosProcParamIntegracao() As tcDadosProcParamIntegracao
            Get
                Return Me.dadosProcParamIntegracaoField
            End Get
            Set(value As tcDadosProcParamIntegracao)
                Me.dadosProcParamIntegracaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Naming the element on a List makes the items repeated sibling elements with no wrapper,
        ''' e.g. two entries produce two consecutive AcrescDescProcIntegracao elements; a Nothing or
        ''' empty list writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AcrescDescProcIntegracao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>
        Public Property AcrescDescProcIntegracao() As System.Collections.Generic.List(Of tcAcrescDescProcIntegracao)
            Get
                Return Me.acrescDescProcIntegracaoField
            End Get
            Set(value As System.Collections.Generic.List(Of tcAcrescDescProcIntegracao))
                Me.acrescDescProcIntegracaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Same flattened layout as the list above; installments appear after the surcharge and
        ''' discount entries because of their Order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ParcProcIntegracao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>
        Public Property ParcProcIntegracao() As System.Collections.Generic.List(Of tcParcProcIntegracao)
            Get
                Return Me.parcProcIntegracaoField
            End Get
            Set(value As System.Collections.Generic.List(Of tcParcProcIntegracao))
                Me.parcProcIntegracaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated ItensProcIntegracao elements, written after the installments.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItensProcIntegracao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>
        Public Property ItensProcIntegracao() As System.Collections.Generic.List(Of tcItensProcIntegracao)
            Get
                Return Me.itensProcIntegracaoField
            End Get
            Set(value As System.Collections.Generic.List(Of tcItensProcIntegracao))
                Me.itensProcIntegracaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Element name is singular while the item type is tcItensProcSiIntegracao; each list entry
        ''' becomes one ItemProcSiIntegracao element, last in the record.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemProcSiIntegracao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>
        Public Property ItemProcSiIntegracao() As System.Collections.Generic.List(Of tcItensProcSiIntegracao)
            Get
                Return Me.itemProcSiIntegracaoField
            End Get
            Set(value As System.Collections.Generic.List(Of tcItensProcSiIntegracao))
                Me.itemProcSiIntegracaoField = value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Root container whose two collections are written in sequence, all Processos elements first,
    ''' then all Tributos elements.
    ''' </summary>
    <Serializable(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    Public Class tcListaProcessoIntegracao

        ''' <summary>
        ''' Nothing after construction; there is no constructor that fills it.
        ''' </summary>
        Private processosField As System.Collections.Generic.List(Of tcDadosProcIntegracao)

        ''' <summary>
        ''' Nothing after construction, like the process list.
        ''' </summary>
        Private tributosField As System.Collections.Generic.List(Of tcTributoIntegracao)

        ''' <summary>
        ''' Creates fresh empty lists, replacing any existing ones and dropping their contents, so
        ''' it belongs before any Add; without it Processos.Add on a new instance throws
        ''' NullReferenceException. Example: New, then ajx, then Processos.Add(p) leaves
        ''' Processos.Count at 1.
        ''' </summary>
        Public Sub ajx()
            processosField = New List(Of tcDadosProcIntegracao)
            tributosField = New List(Of tcTributoIntegracao)
        End Sub


        ''' <summary>
        ''' Each process becomes one Processos element directly under the root, with no wrapping
        ''' list element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Processos", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property Processos() As System.Collections.Generic.List(Of tcDadosProcIntegracao)
            Get
                Return Me.processosField
            End Get
            Set(value As System.Collections.Generic.List(Of tcDadosProcIntegracao))
                Me.processosField = value
            End Set
        End Property

        ''' <summary>
        ''' Each tribute becomes one Tributos element after all the Processos elements; a Nothing
        ''' list writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Tributos", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property Tributos() As System.Collections.Generic.List(Of tcTributoIntegracao)
            Get
                Return Me.tributosField
            End Get
            Set(value As System.Collections.Generic.List(Of tcTributoIntegracao))
                Me.tributosField = value
            End Set
        End Property

    End Class
End Namespace
