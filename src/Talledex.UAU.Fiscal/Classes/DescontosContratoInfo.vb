' Holds one contract discount record as a set of independent read/write properties, each backed by
' its own private field with no validation or conversion. Nothing in the class ties one property
' to another. Rate, fixed value, calculation base and tax amount are stored exactly as given and
' are never computed here, so any relationship among them is up to the code that fills the object.
' Several public property names differ from their backing field names, which matters when tracing
' a value by field name.
Imports Talledex.UAU.Repositorio

Namespace Classes

    ''' <summary>
    ''' ComClass exposes the class and its public properties to COM clients. It relies on the
    ''' implicit public parameterless constructor, so adding a constructor with parameters would
    ''' also need an explicit parameterless one for COM creation.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
        Public Class DescontosContratoInfo


        ''' <summary>
        ''' Empresa is a 64-bit Long while Contrato below is a 32-bit Integer, so a value that fits
        ''' Empresa may not fit Contrato.
        ''' </summary>
        Private _Empresa As Long
        Public Property Empresa() As Long
            Get
                Return _Empresa
            End Get
            Set(ByVal value As Long)
                _Empresa = value
            End Set
        End Property

        Private _Contrato As Integer
        Public Property Contrato() As Integer
            Get
                Return _Contrato
            End Get
            Set(ByVal value As Integer)
                _Contrato = value
            End Set
        End Property

        ''' <summary>
        ''' String fields such as this one hold Nothing until they are set, so readers must handle
        ''' Nothing as well as empty text.
        ''' </summary>
        Private _ItemDescI As String
        Public Property ItemDescI() As String
            Get
                Return _ItemDescI
            End Get
            Set(ByVal value As String)
                _ItemDescI = value
            End Set
        End Property

        Private _DescrItens As String
        Public Property DescrItens() As String
            Get
                Return _DescrItens
            End Get
            Set(ByVal value As String)
                _DescrItens = value
            End Set
        End Property

        Private _ServItens As String
        Public Property ServItens() As String
            Get
                Return _ServItens
            End Get
            Set(ByVal value As String)
                _ServItens = value
            End Set
        End Property

        Private _CodigoDesconto As String
        Public Property CodigoDesconto() As String
            Get
                Return _CodigoDesconto
            End Get
            Set(ByVal value As String)
                _CodigoDesconto = value
            End Set
        End Property

        Private _DescricaoDesconto As String
        Public Property DescricaoDesconto() As String
            Get
                Return _DescricaoDesconto
            End Get
            Set(ByVal value As String)
                _DescricaoDesconto = value
            End Set
        End Property

        ''' <summary>
        ''' Taxa has no range check, so negative or very large values are stored unchanged.
        ''' </summary>
        Private _Taxa As Double
        Public Property Taxa() As Double
            Get
                Return _Taxa
            End Get
            Set(ByVal value As Double)
                _Taxa = value
            End Set
        End Property

        ''' <summary>
        ''' ValorFixo and Taxa are separate fields, and setting one never clears or adjusts the
        ''' other.
        ''' </summary>
        Private _ValorFixo As Double
        Public Property ValorFixo() As Double
            Get
                Return _ValorFixo
            End Get
            Set(ByVal value As Double)
                _ValorFixo = value
            End Set
        End Property

        ''' <summary>
        ''' BaseCalculo is not derived from any other property, and changing it does not recalculate
        ''' ValorImposto.
        ''' </summary>
        Private _BaseCalculo As Double
        Public Property BaseCalculo() As Double
            Get
                Return _BaseCalculo
            End Get
            Set(ByVal value As Double)
                _BaseCalculo = value
            End Set
        End Property

        ''' <summary>
        ''' ValorImposto is stored as given and is not computed from Taxa, ValorFixo or BaseCalculo
        ''' in this class.
        ''' </summary>
        Private _ValorImposto As Double
        Public Property ValorImposto() As Double
            Get
                Return _ValorImposto
            End Get
            Set(ByVal value As Double)
                _ValorImposto = value
            End Set
        End Property

        ''' <summary>
        ''' An unset Date holds Date.MinValue rather than Nothing, so a creation date that was never
        ''' assigned cannot be told apart from that value.
        ''' </summary>
        Private _DtCriacao As Date
        Public Property DtCriacao() As Date
            Get
                Return _DtCriacao
            End Get
            Set(ByVal value As Date)
                _DtCriacao = value
            End Set
        End Property

        ''' <summary>
        ''' The due date is kept as a String, not a Date, so no parsing or date validation happens
        ''' when it is set.
        ''' </summary>
        Private _VencimentoDesconto As String
        Public Property VencimentoDesconto() As String
            Get
                Return _VencimentoDesconto
            End Get
            Set(ByVal value As String)
                _VencimentoDesconto = value
            End Set
        End Property

        Private _ItemProcesso As String
        Public Property ItemProcesso() As String
            Get
                Return _ItemProcesso
            End Get
            Set(ByVal value As String)
                _ItemProcesso = value
            End Set
        End Property

        ''' <summary>
        ''' The public name CodFornecedor reads and writes the field _CodFornProcDescI.
        ''' </summary>
        Private _CodFornProcDescI As Integer
        Public Property CodFornecedor() As Integer
            Get
                Return _CodFornProcDescI
            End Get
            Set(ByVal value As Integer)
                _CodFornProcDescI = value
            End Set
        End Property

        ''' <summary>
        ''' The public name DescrFornecedor reads and writes the field _DescrFornProcDescI.
        ''' </summary>
        Private _DescrFornProcDescI As String
        Public Property DescrFornecedor() As String
            Get
                Return _DescrFornProcDescI
            End Get
            Set(ByVal value As String)
                _DescrFornProcDescI = value
            End Set
        End Property

        ''' <summary>
        ''' The public name FornecedorContrato reads and writes the field _CodPesCont.
        ''' </summary>
        Private _CodPesCont As Integer
        Public Property FornecedorContrato() As Integer
            Get
                Return _CodPesCont
            End Get
            Set(ByVal value As Integer)
                _CodPesCont = value
            End Set
        End Property

        ''' <summary>
        ''' The public name DescrFornContrato reads and writes the field _DescrCodPesCont.
        ''' </summary>
        Private _DescrCodPesCont As String
        Public Property DescrFornContrato() As String
            Get
                Return _DescrCodPesCont
            End Get
            Set(ByVal value As String)
                _DescrCodPesCont = value
            End Set
        End Property

        Private _Cap As String
        Public Property Cap() As String
            Get
                Return _Cap
            End Get
            Set(ByVal value As String)
                _Cap = value
            End Set
        End Property

        ''' <summary>
        ''' DescricaoCAP is a separate field from Cap, and nothing here keeps the two consistent.
        ''' </summary>
        Private _DescricaoCAP As String
        Public Property DescricaoCAP() As String
            Get
                Return _DescricaoCAP
            End Get
            Set(ByVal value As String)
                _DescricaoCAP = value
            End Set
        End Property

        Private _QuemDescI As String
        Public Property QuemDescI() As String
            Get
                Return _QuemDescI
            End Get
            Set(ByVal value As String)
                _QuemDescI = value
            End Set
        End Property

        Private _CodigoCmf As String
        Public Property CodigoCmf() As String
            Get
                Return _CodigoCmf
            End Get
            Set(ByVal value As String)
                _CodigoCmf = value
            End Set
        End Property

        Private _ChqNominal As String
        Public Property ChqNominal() As String
            Get
                Return _ChqNominal
            End Get
            Set(ByVal value As String)
                _ChqNominal = value
            End Set
        End Property

        ''' <summary>
        ''' FornProcPrincipal is an Integer code that is independent of CodFornecedor and
        ''' FornecedorContrato, and it is not checked against either of them.
        ''' </summary>
        Private _FornProcPrincipal As Integer
        Public Property FornProcPrincipal() As Integer
            Get
                Return _FornProcPrincipal
            End Get
            Set(ByVal value As Integer)
                _FornProcPrincipal = value
            End Set
        End Property

        ''' <summary>
        ''' TipoDesconto accepts any Integer because no enumeration restricts its values here.
        ''' </summary>
        Private _TipoDesconto As Integer
        Public Property TipoDesconto() As Integer
            Get
                Return _TipoDesconto
            End Get
            Set(ByVal value As Integer)
                _TipoDesconto = value
            End Set
        End Property

        ''' <summary>
        ''' TipoPagto likewise accepts any Integer without checks.
        ''' </summary>
        Private _TipoPagto As Integer
        Public Property TipoPagto() As Integer
            Get
                Return _TipoPagto
            End Get
            Set(ByVal value As Integer)
                _TipoPagto = value
            End Set
        End Property


        Private _NumImposto As Integer
        Public Property NumImposto() As Integer
            Get
                Return _NumImposto
            End Get
            Set(ByVal value As Integer)
                _NumImposto = value
            End Set
        End Property

        Private _NumCid As Integer
        Public Property NumCid() As Integer
            Get
                Return _NumCid
            End Get
            Set(ByVal value As Integer)
                _NumCid = value
            End Set
        End Property

        ''' <summary>
        ''' This flag is an Integer rather than a Boolean, so any integer value can be stored and
        ''' callers decide how to read it.
        ''' </summary>
        Private _GeraTributoRetencaoDescCon As Integer
        Public Property GeraTributoRetencaoDescCon() As Integer
            Get
                Return _GeraTributoRetencaoDescCon
            End Get
            Set(ByVal value As Integer)
                _GeraTributoRetencaoDescCon = value
            End Set
        End Property

        Private _CodCsf As Integer
        Public Property CodCsf() As Integer
            Get
                Return _CodCsf
            End Get
            Set(ByVal value As Integer)
                _CodCsf = value
            End Set
        End Property

        ''' <summary>
        ''' HistLancPago and HistLancPagar are two distinct history texts, and setting one does not
        ''' copy into the other.
        ''' </summary>
        Private _HistLancPago As String
        Public Property HistLancPago() As String
            Get
                Return _HistLancPago
            End Get
            Set(ByVal value As String)
                _HistLancPago = value
            End Set
        End Property

        Private _HistLancPagar As String
        Public Property HistLancPagar() As String
            Get
                Return _HistLancPagar
            End Get
            Set(ByVal value As String)
                _HistLancPagar = value
            End Set
        End Property

        Private _OrigemDesconto As String
        Public Property OrigemDesconto() As String
            Get
                Return _OrigemDesconto
            End Get
            Set(ByVal value As String)
                _OrigemDesconto = value
            End Set
        End Property

        ''' <summary>
        ''' TipoImposto and CodigoImp are stored as independent strings alongside the Integer
        ''' NumImposto, with no link enforced between them.
        ''' </summary>
        Private _TipoImposto As String
        Public Property TipoImposto() As String
            Get
                Return _TipoImposto
            End Get
            Set(ByVal value As String)
                _TipoImposto = value
            End Set
        End Property

        Private _CodigoImp As String
        Public Property CodigoImp() As String
            Get
                Return _CodigoImp
            End Get
            Set(ByVal value As String)
                _CodigoImp = value
            End Set
        End Property

        ''' <summary>
        ''' TipoOrigem is an Integer kept separately from the String OrigemDesconto, and neither is
        ''' derived from the other.
        ''' </summary>
        Private _TipoOrigem As Integer
        Public Property TipoOrigem() As Integer
            Get
                Return _TipoOrigem
            End Get
            Set(ByVal value As Integer)
                _TipoOrigem = value
            End Set
        End Property
    End Class

End Namespace
