Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Importacao
''' <summary>
''' Root element of the document. Each list property below maps repeated elements directly under the
''' root with no wrapper element. Order fixes the sequence in which the three groups are written:
''' fiscal, then societario, then LancFiscal.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.erp.example"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.erp.example", IsNullable:=false)>
Public Class Lancamentos

    ''' <summary>
    ''' The three backing lists are created with the object, so an element group absent from the XML
    ''' leaves an empty list rather than Nothing. A caller that assigns Nothing through a setter
    ''' gives up that guarantee.
    ''' </summary>
    Private _listaLancamentoFiscal As New List(Of LancamentoFiscal)

    Private _listaLancamentoSocietario As List(Of LancamentoSocietario) = New List(Of LancamentoSocietario)

    Private _listaLancFiscal As List(Of LancFiscal) = New List(Of LancFiscal)

    <System.Xml.Serialization.XmlElementAttribute("LancamentoFiscal", Order:=0)>
    Public Property listaLancamentoFiscal() As List(Of LancamentoFiscal)
        Get
            Return Me._listaLancamentoFiscal
        End Get
        Set(ByVal value As List(Of LancamentoFiscal))
            Me._listaLancamentoFiscal = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("LancamentoSocietario", Order:=1)>
    Public Property listaLancamentoSocietario() As List(Of LancamentoSocietario)
        Get
            Return Me._listaLancamentoSocietario
        End Get
        Set(ByVal value As List(Of LancamentoSocietario))
            Me._listaLancamentoSocietario = value
        End Set
    End Property

    ''' <summary>
    ''' LancFiscal items are an input form only. PreencherLancFisc copies them into
    ''' listaLancamentoFiscal and empties this list, so after that call they serialize as
    ''' LancamentoFiscal elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("LancFiscal", Order:=2)>
    Public Property listaLancFiscal() As List(Of LancFiscal)
        Get
            Return Me._listaLancFiscal
        End Get
        Set(ByVal value As List(Of LancFiscal))
            Me._listaLancFiscal = value
        End Set
    End Property

    ''' <summary>
    ''' Not serialized. It is built fresh on every read from the fiscal list and then the societario
    ''' list, so items added to the returned list are lost, while its entries are the same objects
    ''' held in the source lists. LancFiscal items appear only after PreencherLancFisc has moved
    ''' them. If either source list was set to Nothing, AddRange throws ArgumentNullException.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property listaLancamento As List(Of Lancamento)
        Get
            Dim ListaLanc = New List(Of Lancamento)
            ListaLanc.AddRange(listaLancamentoFiscal)
            ListaLanc.AddRange(listaLancamentoSocietario)
            Return ListaLanc
        End Get
    End Property

    ''' <summary>
    ''' Converts every LancFiscal into a new LancamentoFiscal by copying each property one to one,
    ''' and appends the results after any entries already in listaLancamentoFiscal. Example: with 2
    ''' fiscal entries and 3 LancFiscal items, the fiscal list ends with 5 entries and
    ''' listaLancFiscal with 0.
    ''' </summary>
    Public Sub PreencherLancFisc()

        For Each itm In _listaLancFiscal
            ' A property added to both classes must also be assigned here, or its value is dropped
            ' during the conversion.
            Dim lancFisc = New LancamentoFiscal
            lancFisc.ACAO = itm.ACAO
            lancFisc.CategoriaMovimentacaoFinanceira = itm.CategoriaMovimentacaoFinanceira
            lancFisc.CONTA = itm.CONTA
            lancFisc.ContaContraPartida = itm.ContaContraPartida
            lancFisc.Data = itm.Data
            lancFisc.DOC = itm.DOC
            lancFisc.Empresa = itm.Empresa
            lancFisc.HISTORICO = itm.HISTORICO
            lancFisc.NUMCHEQUE = itm.NUMCHEQUE
            lancFisc.NumSequencia = itm.NumSequencia
            lancFisc.Obra = itm.Obra
            lancFisc.TipoLancamento = itm.TipoLancamento
            lancFisc.VALOR = itm.VALOR
            lancFisc.IDLanc = itm.IDLanc
            lancFisc.Observacao = itm.Observacao
            lancFisc.EmpresaInvestida = itm.EmpresaInvestida
            _listaLancamentoFiscal.Add(lancFisc)
        Next
        ' Clearing the source makes a second call add nothing instead of appending the same items
        ' again. The loop has finished by now, so the list is not changed during the For Each.
        _listaLancFiscal.Clear()
    End Sub

End Class


''' <summary>
''' Base for fiscal and societario entries. Its fields are Protected so that subclasses can expose
''' more of them. DOC, NUMCHEQUE and CategoriaMovimentacaoFinanceira appear only in
''' LancamentoFiscal, and EmpresaInvestida appears in both subclasses, each declaring its own
''' property over the same field.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.erp.example")>
Public Class Lancamento
    Protected _Empresa As Short
    Protected _Data As String
    Protected _DataCadastro As String
    Protected _Valor As Decimal
    Protected _Conta As String
    Protected _Acao As LANCAMENTO_ACAO
    Protected _Historico As String
    Protected _Doc As String
    Protected _Obra As String
    Protected _NumCheque As String
    Protected _CategoriaMovimentacaoFinanceira As String
    Protected _NumSequencia As Double
    Protected _ContaContraPartida As String
    Protected _TipoLancamento As SByte
    Protected _IDLanc As String
    Protected _Observacao As String
    Protected _EmpresaInvestida As Short

    ''' <summary>
    ''' DataType short maps the value to the XML Schema short type. Text outside -32768..32767, or
    ''' text that is not a number, fails deserialization, and a missing element leaves 0.
    ''' </summary>
    <XmlElement("Empresa", DataType:="short")>
    Public Overridable Property Empresa() As Short
        Get
            Return Me._Empresa
        End Get
        Set(ByVal value As Short)
            Me._Empresa = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string, so the date text passes through exactly as it appears in the XML, with no
    ''' parsing or format check here.
    ''' </summary>
    <XmlElement("Data")>
    Public Overridable Property Data() As String
        Get
            Return Me._Data
        End Get
        Set(ByVal value As String)
            Me._Data = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal keeps the amount exact, so a value such as 1234.56 round-trips without binary
    ''' floating-point error.
    ''' </summary>
    <XmlElement("Valor")>
    Public Overridable Property VALOR() As Decimal
        Get
            Return Me._Valor
        End Get
        Set(ByVal value As Decimal)
            Me._Valor = value
        End Set
    End Property

    ''' <summary>
    ''' IsNullable makes a Nothing account serialize as an empty element marked xsi:nil instead of
    ''' being left out.
    ''' </summary>
    <XmlElement("Conta", IsNullable:=True)>
    Public Overridable Property CONTA() As String
        Get
            Return Me._Conta
        End Get
        Set(ByVal value As String)
            Me._Conta = value
        End Set
    End Property

    ''' <summary>
    ''' Read and written as an enum value, so text that matches none of its members makes
    ''' deserialization fail.
    ''' </summary>
    <XmlElement("Acao")>
    Public Overridable Property ACAO() As LANCAMENTO_ACAO
        Get
            Return Me._Acao
        End Get
        Set(ByVal value As LANCAMENTO_ACAO)
            Me._Acao = value
        End Set
    End Property

    <XmlElement("Historico")>
    Public Overridable Property HISTORICO() As String
        Get
            Return Me._Historico
        End Get
        Set(ByVal value As String)
            Me._Historico = value
        End Set
    End Property

    <XmlElement("Obra")>
    Public Overridable Property Obra() As String
        Get
            Return Me._Obra
        End Get
        Set(ByVal value As String)
            Me._Obra = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a double, so sequence numbers up to 2^53 stay exact; beyond that, neighbouring
    ''' integers can collapse to the same value.
    ''' </summary>
    <XmlElement("NumSequencia", DataType:="double")>
    Public Overridable Property NumSequencia() As Double
        Get
            Return Me._NumSequencia
        End Get
        Set(ByVal value As Double)
            Me._NumSequencia = value
        End Set
    End Property

    <XmlElement("ContaContraPartida")>
    Public Overridable Property ContaContraPartida() As String
        Get
            Return Me._ContaContraPartida
        End Get
        Set(ByVal value As String)
            Me._ContaContraPartida = value
        End Set
    End Property

    ''' <summary>
    ''' SByte limits the type code to -128..127, so a value such as 200 fails deserialization.
    ''' </summary>
    <XmlElement("TipoLancamento")>
    Public Overridable Property TipoLancamento() As SByte
        Get
            Return Me._TipoLancamento
        End Get
        Set(ByVal value As SByte)
            Me._TipoLancamento = value
        End Set
    End Property

    ''' <summary>
    ''' IDLanc and Observacao use the same IDLanc_LF and OBS_LF tags as LancFiscal, and unlike the
    ''' other properties of this class they are not Overridable.
    ''' </summary>
    <XmlElement("IDLanc_LF")>
    Public Property IDLanc() As String
        Get
            Return Me._IDLanc
        End Get
        Set(ByVal value As String)
            Me._IDLanc = value
        End Set
    End Property

    <XmlElement("OBS_LF")>
    Public Property Observacao() As String
        Get
            Return Me._Observacao
        End Get
        Set(ByVal value As String)
            Me._Observacao = value
        End Set
    End Property
End Class


''' <summary>
''' Fiscal entry: the base fields plus DOC, NUMCHEQUE, CategoriaMovimentacaoFinanceira and
''' EmpresaInvestida. XmlInclude registers the base Lancamento type with the serializer alongside
''' this one.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.erp.example"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(Lancamento))>
Public Class LancamentoFiscal
    Inherits Lancamento

    <XmlElement("Doc")>
    Public Overridable Property DOC() As String
        Get
            Return Me._Doc
        End Get
        Set(ByVal value As String)
            Me._Doc = value
        End Set
    End Property

    <XmlElement("NumCheque")>
    Public Overridable Property NUMCHEQUE() As String
        Get
            Return Me._NumCheque
        End Get
        Set(ByVal value As String)
            Me._NumCheque = value
        End Set
    End Property

    <XmlElement("CategoriaMovimentacaoFinanceira")>
    Public Overridable Property CategoriaMovimentacaoFinanceira() As String
        Get
            Return Me._CategoriaMovimentacaoFinanceira
        End Get
        Set(ByVal value As String)
            Me._CategoriaMovimentacaoFinanceira = value
        End Set
    End Property

    ''' <summary>
    ''' Same element name and backing field as the LancamentoSocietario property, so both subclasses
    ''' keep this value in the shared base field _EmpresaInvestida.
    ''' </summary>
    <XmlElement("EmpresaInvestida", DataType:="short")>
    Public Overridable Property EmpresaInvestida() As Short
        Get
            Return Me._EmpresaInvestida
        End Get
        Set(ByVal value As Short)
            Me._EmpresaInvestida = value
        End Set
    End Property

End Class


''' <summary>
''' Societario entry: the base fields plus only EmpresaInvestida. DOC, NUMCHEQUE and
''' CategoriaMovimentacaoFinanceira have no property here, so they are never read or written for
''' these entries.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.erp.example"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(Lancamento))>
Public Class LancamentoSocietario
    Inherits Lancamento

    <System.Xml.Serialization.XmlElementAttribute("EmpresaInvestida", DataType:="short")>
    Public Overridable Property EmpresaInvestida() As Short
        Get
            Return Me._EmpresaInvestida
        End Get
        Set(ByVal value As Short)
            Me._EmpresaInvestida = value
        End Set
    End Property

End Class

''' <summary>
''' Separate from LancamentoFiscal and not derived from Lancamento. It repeats the same fields with
''' element names ending in _LF, so XML written in that shape can be read and then converted by
''' PreencherLancFisc.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.erp.example")>
Public Class LancFiscal
    Protected _Empresa As Short
    Protected _Data As String
    Protected _DataCadastro As String
    Protected _Valor As Decimal
    Protected _Conta As String
    Protected _Acao As LANCAMENTO_ACAO
    Protected _Historico As String
    Protected _Doc As String
    Protected _Obra As String
    Protected _NumCheque As String
    Protected _CategoriaMovimentacaoFinanceira As String
    Protected _NumSequencia As Double
    Protected _ContaContraPartida As String
    Protected _TipoLancamento As SByte
    Protected _IDLanc As String
    Protected _Observacao As String
    Protected _EmpresaInvestida As Short

    ''' <summary>
    ''' Most element names here differ from their Lancamento counterparts (EMPRESA_LF versus
    ''' Empresa, CATEGMOVFIN_LF versus CategoriaMovimentacaoFinanceira), so the two shapes cannot
    ''' read each other's elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("EMPRESA_LF", DataType:="short")>
    Public Property Empresa() As Short
        Get
            Return Me._Empresa
        End Get
        Set(ByVal value As Short)
            Me._Empresa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("DATA_LF")>
    Public Property Data() As String
        Get
            Return Me._Data
        End Get
        Set(ByVal value As String)
            Me._Data = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("VALOR_LF")>
    Public Property VALOR() As Decimal
        Get
            Return Me._Valor
        End Get
        Set(ByVal value As Decimal)
            Me._Valor = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("CONTA_LF", IsNullable:=True)>
    Public Property CONTA() As String
        Get
            Return Me._Conta
        End Get
        Set(ByVal value As String)
            Me._Conta = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("ACAO_LF")>
    Public Property ACAO() As LANCAMENTO_ACAO
        Get
            Return Me._Acao
        End Get
        Set(ByVal value As LANCAMENTO_ACAO)
            Me._Acao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("HISTORICO_LF")>
    Public Property HISTORICO() As String
        Get
            Return Me._Historico
        End Get
        Set(ByVal value As String)
            Me._Historico = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("DOC_LF")>
    Public Property DOC() As String
        Get
            Return Me._Doc
        End Get
        Set(ByVal value As String)
            Me._Doc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("OBRA_LF")>
    Public Property Obra() As String
        Get
            Return Me._Obra
        End Get
        Set(ByVal value As String)
            Me._Obra = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("NUMCHEQUE_LF")>
    Public Property NUMCHEQUE() As String
        Get
            Return Me._NumCheque
        End Get
        Set(ByVal value As String)
            Me._NumCheque = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("CATEGMOVFIN_LF")>
    Public Property CategoriaMovimentacaoFinanceira() As String
        Get
            Return Me._CategoriaMovimentacaoFinanceira
        End Get
        Set(ByVal value As String)
            Me._CategoriaMovimentacaoFinanceira = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("NUMSEQ_LF", DataType:="double")>
    Public Property NumSequencia() As Double
        Get
            Return Me._NumSequencia
        End Get
        Set(ByVal value As Double)
            Me._NumSequencia = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("CONTACPARTIDA_LF")>
    Public Property ContaContraPartida() As String
        Get
            Return Me._ContaContraPartida
        End Get
        Set(ByVal value As String)
            Me._ContaContraPartida = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("TIPO_LF")>
    Public Property TipoLancamento() As SByte
        Get
            Return Me._TipoLancamento
        End Get
        Set(ByVal value As SByte)
            Me._TipoLancamento = value
        End Set
    End Property

    ''' <summary>
    ''' IDLanc_LF and OBS_LF are the only tags shared with Lancamento, so these two values carry the
    ''' same element names in both shapes.
    ''' </summary>
    <XmlElement("IDLanc_LF")>
    Public Property IDLanc() As String
        Get
            Return Me._IDLanc
        End Get
        Set(ByVal value As String)
            Me._IDLanc = value
        End Set
    End Property

    <XmlElement("OBS_LF")>
    Public Property Observacao() As String
        Get
            Return Me._Observacao
        End Get
        Set(ByVal value As String)
            Me._Observacao = value
        End Set
    End Property

    ''' <summary>
    ''' PreencherLancFisc copies this into LancamentoFiscal.EmpresaInvestida.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("EMPRESAINVESTIDA_LF", DataType:="short")>
    Public Property EmpresaInvestida() As Short
        Get
            Return Me._EmpresaInvestida
        End Get
        Set(ByVal value As Short)
            Me._EmpresaInvestida = value
        End Set
    End Property

End Class
End Namespace
