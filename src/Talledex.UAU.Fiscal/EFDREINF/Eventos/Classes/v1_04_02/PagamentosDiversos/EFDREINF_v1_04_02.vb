' Holds part of a ReinfEvtPgtosDivs payment event as a tree of XmlSerializer data classes, where
' each class holds one XML element's children in private fields behind plain get/set properties
' with no checks or logic. The RRA class holds one DespProcJud object, which holds a list of
' IdeAdvogado entries. The PJ class holds a list of InfoProcJud entries, each carrying its own
' DespProcJud and OrigemRecursos objects. Each value property has a companion Boolean ending in
' Specified that XmlIgnore keeps out of the XML; XmlSerializer writes the element only while that
' flag is True and sets it to True when it reads the element. Constructors clear every flag, so
' callers must set both the value and its flag before serializing.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado
        
        ''' <summary>
        ''' SByte is mapped by XmlSerializer to xs:byte, so it only holds -128 to 127. Its default
        ''' of 0 looks the same as a deliberate 0, which is why presence is tracked by the separate
        ''' flag below rather than by the value.
        ''' </summary>
        Private _tpInscAdvogado As SByte
        
        ''' <summary>
        ''' The tpInscAdvogado setter never touches this flag. Assigning 2 to tpInscAdvogado while
        ''' this stays False produces XML with no tpInscAdvogado element at all.
        ''' </summary>
        Private _tpInscAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' A Nothing string is omitted by XmlSerializer regardless of the flag, and a non-Nothing
        ''' string is still dropped while nrInscAdvogadoSpecified is False, so both must be set for
        ''' the element to appear.
        ''' </summary>
        Private _nrInscAdvogado As String
        
        Private _nrInscAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' XmlSerializer writes Decimal in invariant culture, so 1500.50 is written as 1500.50 with
        ''' a dot on any machine locale, keeping the scale the value carries.
        ''' </summary>
        Private _vlrAdvogado As Decimal
        
        Private _vlrAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' The flags are cleared through the property setters even though Boolean fields already
        ''' start False, so a new instance serializes with no child elements until a caller sets a
        ''' flag.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpInscAdvogadoSpecified = false
            Me.nrInscAdvogadoSpecified = false
            Me.vlrAdvogadoSpecified = false
        End Sub
        
        Public Property tpInscAdvogado() As SByte
            Get
                Return Me._tpInscAdvogado
            End Get
            Set
                Me._tpInscAdvogado = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore stops the flag from becoming its own element, while XmlSerializer still finds
        ''' it by the member name plus Specified pattern and consults it both when writing and when
        ''' reading.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpInscAdvogadoSpecified() As Boolean
            Get
                Return Me._tpInscAdvogadoSpecified
            End Get
            Set
                Me._tpInscAdvogadoSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored and returned unchanged, with no length or format check, so whatever text the
        ''' caller assigns is written into the XML as given.
        ''' </summary>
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
        
        ''' <summary>
        ''' When this element is read back, XmlSerializer parses it as xs:decimal and sets
        ''' vlrAdvogadoSpecified to True, so a round-tripped object keeps the element.
        ''' </summary>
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
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos
        
        ''' <summary>
        ''' This holder has one member, so a parent that assigns an instance but leaves
        ''' cnpjOrigemRecursosSpecified False emits an element with no children.
        ''' </summary>
        Private _cnpjOrigemRecursos As String
        
        Private _cnpjOrigemRecursosSpecified As Boolean
        
        ''' <summary>
        ''' Only the single flag needs clearing; the string field starts as Nothing, which
        ''' XmlSerializer would skip anyway.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.cnpjOrigemRecursosSpecified = false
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
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA
        
        ''' <summary>
        ''' The RRA group mixes three value kinds: an SByte code, strings typed as xs:integer, and a
        ''' nested object. Each has its own flag, giving six independent presence switches.
        ''' </summary>
        Private _tpProcRRA As SByte
        
        Private _tpProcRRASpecified As Boolean
        
        ''' <summary>
        ''' This plain string is written as xs:string text without any numeric typing, unlike
        ''' codSusp and qtdMesesRRA, which carry the integer data type.
        ''' </summary>
        Private _nrProcRRA As String
        
        Private _nrProcRRASpecified As Boolean
        
        Private _codSusp As String
        
        Private _codSuspSpecified As Boolean
        
        Private _natRRA As String
        
        Private _natRRASpecified As Boolean
        
        Private _qtdMesesRRA As String
        
        Private _qtdMesesRRASpecified As Boolean
        
        ''' <summary>
        ''' Holds one nested object. When it is Nothing, XmlSerializer writes nothing for it; when
        ''' it is set, despProcJudSpecified must also be True for its element to be written.
        ''' </summary>
        Private _despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
        
        Private _despProcJudSpecified As Boolean
        
        ''' <summary>
        ''' All six flags are cleared here. A caller filling only tpProcRRA and nrProcRRA must set
        ''' exactly those two flags, and the other four elements then stay out of the XML.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpProcRRASpecified = false
            Me.nrProcRRASpecified = false
            Me.codSuspSpecified = false
            Me.natRRASpecified = false
            Me.qtdMesesRRASpecified = false
            Me.despProcJudSpecified = false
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
        
        ''' <summary>
        ''' DataType integer keeps the value a String mapped to xs:integer, so digits of any length
        ''' travel without conversion to a fixed-width number; the caller supplies text such as 12
        ''' rather than a numeric type.
        ''' </summary>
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
        
        ''' <summary>
        ''' Stored as plain text with no data type, so no numeric check applies to what the caller
        ''' assigns.
        ''' </summary>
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
        
        ''' <summary>
        ''' Typed like codSusp as an xs:integer string, so a count is assigned as text, for example
        ''' 6, and is read back as the same text.
        ''' </summary>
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
        
        ''' <summary>
        ''' The setter stores the reference it is given, so later changes through that reference
        ''' show up when this object is serialized.
        ''' </summary>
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
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJud
        
        ''' <summary>
        ''' Two Decimal amounts plus a list of IdeAdvogado entries. The amounts are stored
        ''' independently, and no code here sums the list entries or compares them with
        ''' vlrDespAdvogados.
        ''' </summary>
        Private _vlrDespCustas As Decimal
        
        Private _vlrDespCustasSpecified As Boolean
        
        Private _vlrDespAdvogados As Decimal
        
        Private _vlrDespAdvogadosSpecified As Boolean
        
        ''' <summary>
        ''' The list field starts as Nothing and the constructor does not create it, so calling
        ''' ideAdvogado.Add on a new instance throws a NullReferenceException until a List is
        ''' assigned.
        ''' </summary>
        Private _ideAdvogado As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado)
        
        Private _ideAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' Clears the three flags; the list field is left as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.vlrDespCustasSpecified = false
            Me.vlrDespAdvogadosSpecified = false
            Me.ideAdvogadoSpecified = false
        End Sub
        
        ''' <summary>
        ''' Like every value here, a zero amount is still written when vlrDespCustasSpecified is
        ''' True, because presence depends on the flag, not on the amount.
        ''' </summary>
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
        
        ''' <summary>
        ''' XmlElement on the list makes each entry a direct sibling element named ideAdvogado with
        ''' no wrapping array element, so three entries become three consecutive ideAdvogado
        ''' elements in list order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")>  _
        Public Property ideAdvogado() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado)
            Get
                Return Me._ideAdvogado
            End Get
            Set
                Me._ideAdvogado = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same name-plus-Specified pattern as the scalar flags and is cleared by the
        ''' constructor. It is a separate switch from whether the list is Nothing or empty.
        ''' </summary>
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
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRADespProcJudIdeAdvogado
        
        ''' <summary>
        ''' The field layout matches the IdeAdvogado class at the top of the namespace, but it is a
        ''' distinct type. An entry of one cannot be assigned where the other is expected, so moving
        ''' data between them means copying it property by property.
        ''' </summary>
        Private _tpInscAdvogado As SByte
        
        Private _tpInscAdvogadoSpecified As Boolean
        
        Private _nrInscAdvogado As String
        
        Private _nrInscAdvogadoSpecified As Boolean
        
        Private _vlrAdvogado As Decimal
        
        Private _vlrAdvogadoSpecified As Boolean
        
        ''' <summary>
        ''' Clears the three flags, so an entry added to the parent list produces an empty
        ''' ideAdvogado element until its flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpInscAdvogadoSpecified = false
            Me.nrInscAdvogadoSpecified = false
            Me.vlrAdvogadoSpecified = false
        End Sub
        
        ''' <summary>
        ''' Like the other SByte fields, values outside -128 to 127 cannot be stored, so a wider
        ''' code would need a type change here and in the XML mapping.
        ''' </summary>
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
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento
        
        ''' <summary>
        ''' Holds a code, an amount and a free-text description for one group, each with its own
        ''' presence flag.
        ''' </summary>
        Private _tpIsencao As String
        
        Private _tpIsencaoSpecified As Boolean
        
        Private _vlrIsento As Decimal
        
        Private _vlrIsentoSpecified As Boolean
        
        Private _descRendimento As String
        
        Private _descRendimentoSpecified As Boolean
        
        ''' <summary>
        ''' Clears the three flags. A caller that sets only vlrIsento and its flag produces an
        ''' element holding just the vlrIsento child.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpIsencaoSpecified = false
            Me.vlrIsentoSpecified = false
            Me.descRendimentoSpecified = false
        End Sub
        
        ''' <summary>
        ''' Mapped as xs:integer text like codSusp, so the code is assigned as a digit string rather
        ''' than a number.
        ''' </summary>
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
        
        ''' <summary>
        ''' Plain string with no data type; text is escaped by the XML writer as needed, so
        ''' characters such as an ampersand are safe to assign.
        ''' </summary>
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
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ
        
        ''' <summary>
        ''' Holds a payment date, two Decimal amounts and a list of judicial-process entries, each
        ''' gated by its own flag.
        ''' </summary>
        Private _dtPagto As Date
        
        Private _dtPagtoSpecified As Boolean
        
        Private _vlrRendTributavel As Decimal
        
        Private _vlrRendTributavelSpecified As Boolean
        
        Private _vlrRet As Decimal
        
        Private _vlrRetSpecified As Boolean
        
        ''' <summary>
        ''' Starts as Nothing, like the other list fields; assign a new List before adding
        ''' InfoProcJud entries.
        ''' </summary>
        Private _infoProcJud As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud)
        
        Private _infoProcJudSpecified As Boolean
        
        ''' <summary>
        ''' Clears all four flags, including the one for the list.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.dtPagtoSpecified = false
            Me.vlrRendTributavelSpecified = false
            Me.vlrRetSpecified = false
            Me.infoProcJudSpecified = false
        End Sub
        
        ''' <summary>
        ''' DataType date makes XmlSerializer write only the calendar date in yyyy-MM-dd form. Any
        ''' time-of-day on the Date is dropped, and reading the element back gives midnight of that
        ''' day.
        ''' </summary>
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
        
        ''' <summary>
        ''' The taxable amount and vlrRet are separate fields, and no code here checks that one is
        ''' consistent with the other.
        ''' </summary>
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
        
        ''' <summary>
        ''' Each list entry becomes its own infoProcJud element directly under this element, in list
        ''' order, with no wrapper.
        ''' </summary>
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
    Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJud
        
        ''' <summary>
        ''' Each entry pairs process identifiers with two optional nested objects. Those objects are
        ''' reached through their own properties and flags, not through the list in the parent.
        ''' </summary>
        Private _nrProcJud As String
        
        Private _nrProcJudSpecified As Boolean
        
        Private _codSusp As String
        
        Private _codSuspSpecified As Boolean
        
        ''' <summary>
        ''' Stored as xs:integer text like codSusp. Nothing here links its value to whether
        ''' origemRecursos is set, so keeping them consistent is up to the caller.
        ''' </summary>
        Private _indOrigemRecursos As String
        
        Private _indOrigemRecursosSpecified As Boolean
        
        ''' <summary>
        ''' When this is Nothing, the despProcJud element is absent even if despProcJudSpecified is
        ''' True, since XmlSerializer writes nothing for a Nothing object.
        ''' </summary>
        Private _despProcJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudDespProcJud
        
        Private _despProcJudSpecified As Boolean
        
        ''' <summary>
        ''' A separate nested object from despProcJud; assigning one does not create or flag the
        ''' other.
        ''' </summary>
        Private _origemRecursos As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJInfoProcJudOrigemRecursos
        
        Private _origemRecursosSpecified As Boolean
        
        ''' <summary>
        ''' Clears all five flags, so a freshly added entry writes an infoProcJud element with no
        ''' children.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.nrProcJudSpecified = false
            Me.codSuspSpecified = false
            Me.indOrigemRecursosSpecified = false
            Me.despProcJudSpecified = false
            Me.origemRecursosSpecified = false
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
        
        ''' <summary>
        ''' The getter hands out the stored reference, so edits made through it change this entry
        ''' directly.
        ''' </summary>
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
        
        ''' <summary>
        ''' Returns the reference held in the field; a caller that mutates the returned object
        ''' changes what this entry serializes.
        ''' </summary>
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
