' Represents one boleto as an object that XmlSerializer can read and write. The same object checks
' itself against field rules, stores itself through the repository layer and reads itself back.
' Data comes in from XML or through Consultar, which loads the boleto row with Carregar and then
' the installments from the RecebAuto tables. It goes out through Salvar, which inserts a
' BoletoInfo row, then a BoletoConfirmadoInfo row, then each ParcelaBoleto. EstaValido and its
' helpers ValideValorDoBoleto and ExisteParcelasDuplicadasNoBoleto write into the shared
' _inconsistencias list, and EstaValido replaces that list at its start. Salvar reads several
' nullable values with .Value and parses DataGeracao and DataAlteracao with CDate, so EstaValido
' is expected to pass before Salvar runs.
Option Explicit On


#Region " Imports "

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Validacoes
Imports System.Xml.Schema
Imports System.Xml.Serialization


#End Region

Namespace ObjetosDeNegocio.Boleto
''' <summary>
''' XmlSerializer type generated from an XSD. Each XSpecified property tells the serializer whether
''' to write element X. Because they are read-only, they only affect output, not reading.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1067.0"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 XmlType(AnonymousType:=True),
 XmlRoot("Boleto", [Namespace]:="", IsNullable:=False)>
Public Class Boleto
    Implements IDisposable

    ''' <summary>
    ''' Set only on the Dispose(True) path. Once it is True, later Dispose calls return without
    ''' touching the lists again.
    ''' </summary>
    Private disposed As Boolean = False


    ''' <summary>
    ''' Filled by the validation methods and rebuilt by EstaValido. Kept out of the XML by
    ''' InconsistenciasSpecified.
    ''' </summary>
    Private _inconsistencias As List(Of String)

    ''' <summary>
    ''' Bank code. Together with _SeuNumero it is the key Consultar uses to load the boleto row and
    ''' its RecebAuto rows, and Salvar passes both values to every installment.
    ''' </summary>
    Private _Banco As Short
    Private _SeuNumero As Long
    ''' <summary>
    ''' Required by EstaValido. Salvar writes it as DataEmis_Bol and passes its Value to every
    ''' installment, and Carregar fills it back from DataEmis_Bol.
    ''' </summary>
    Private _DataDeCalculo As Nullable(Of Date)
    ''' <summary>
    ''' Held as text, not as a date. EstaValido only checks that it is not Nothing. Salvar stores
    ''' the text unchanged in DataGera_Bol but also runs CDate on it for each installment, so with
    ''' installments present it must parse as a date under the current culture.
    ''' </summary>
    Private _DataGeracao As String
    ''' <summary>
    ''' Remittance file number. EstaValido requires a value above zero that passes the Integer range
    ''' check, and Salvar passes its Value to each installment.
    ''' </summary>
    Private _NumeroArquivoRemessa As Nullable(Of Integer)
    Private _MensagemLocalPagamento As String
    Private _NumeroDocumento As String
    Private _Aceite As String
    Private _EspecieDaMoeda As String
    Private _Carteira As String
    Private _EspecieDoDocumento As String
    Private _AgenciaCodigoCedenteNoBanco As String
    Private _NossoNumero As String
    ''' <summary>
    ''' Zero means no discount. A non-zero value must be positive, pass the value range check and
    ''' pass ValorMaiorQueDesconto against ValorBoleto.
    ''' </summary>
    Private _ValorDesconto As Decimal
    Private _ValorDeducao As Decimal
    ''' <summary>
    ''' ValorAcrescimo is copied to and from the rows, but EstaValido applies no rule to it.
    ''' </summary>
    Private _ValorAcrescimo As Decimal
    Private _ValorCobrado As Decimal
    ''' <summary>
    ''' Total of the boleto. EstaValido requires it to be above zero and in range. Unless
    ''' BoletoParcial is Sim, it must also equal the exact sum of the installment values.
    ''' </summary>
    Private _ValorBoleto As Decimal
    Private _Instrucao As String
    Private _InstrucaoParaImpressaoUAU As String
    Private _CampoLivre As String
    Private _DataDaCorrecao As Nullable(Of Date)
    Private _UsoDoBanco As String
    Private _CodigoCliente As Nullable(Of Integer)
    Private _CpfCnpjCliente As String
    Private _DataVencimento As Nullable(Of Date)
    Private _ValorDeUmDiaDeAtraso As Decimal
    Private _ValorMultaAtraso As Decimal
    Private _ValorMoraMulta As Decimal
    Private _Empresa As Short
    Private _ContaBanco As String
    ''' <summary>
    ''' When Sim, ValideValorDoBoleto skips the comparison with the installment sum.
    ''' </summary>
    Private _BoletoParcial As SimNao
    Private _LinhaDigitavel As String
    ''' <summary>
    ''' Alteration date kept as text. Carregar fills it from a date column and Salvar converts it
    ''' back with CDate. When it is Nothing, Salvar writes a null DataAlt column in both rows.
    ''' </summary>
    Private _DataAlteracao As String
    Private _NomeCedenteDaRemessa As String
    ''' <summary>
    ''' Salvar writes only Sim and Nao to EnviaPorEmail_bol, and Carregar converts the stored number
    ''' back to SimNao through Integer.
    ''' </summary>
    Private _EnviarPorEmail As SimNao
    Private _DataEnvioPorEmail As Nullable(Of Date)
    Private _DataReenvioPorEmail As Nullable(Of Date)
    Private _Origem As Nullable(Of Integer)
    ''' <summary>
    ''' Agrupado and StatusDaCarteira are not written to the boleto rows. CarregarParcelasDoBoleto
    ''' reads them from the first matching RecebAuto row, and Salvar passes them to each installment
    ''' through ParcelaBoleto.Salvar.
    ''' </summary>
    Private _Agrupado As SimNao
    Private _StatusDaCarteira As Byte
    ''' <summary>
    ''' Owned by this boleto. Dispose disposes each item, EstaValido validates each, Salvar saves
    ''' each after both boleto rows, and CarregarParcelasDoBoleto appends to the list.
    ''' </summary>
    Private _ParcelasBoleto As List(Of ParcelaBoleto)
    Private _PadraoCobranca As Nullable(Of Integer)
    Private _Agencia As String
    Private _Convenio As String
    Private _TipoInscricao As Nullable(Of Byte)
    Private _CGC As String
    Private _TipoCobrancaCNAB As Nullable(Of Byte)
    ''' <summary>
    ''' Stored as is in RegistroOnLine_Bol. It also decides StatusBanco_bol in Salvar: Nao gives 0
    ''' and any other value gives 6.
    ''' </summary>
    Private _RegistroOnLine As SimNao

    ''' <summary>
    ''' Disposes every installment and empties both lists. Afterwards the object has no
    ''' installments, so ValideValorDoBoleto would see a sum of 0. Work is done only on the
    ''' disposing = True path, and only once.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)

        If Not Me.disposed Then
            If disposing Then
                ' Libera quaisquer outros recursos mantidos, caso haja
                If ParcelasBoleto IsNot Nothing Then
                    For Each item As ParcelaBoleto In ParcelasBoleto
                        item.Dispose()
                    Next
                    ' The list is cleared only after the loop, because changing a List while For
                    ' Each walks it makes the enumerator throw.
                    ParcelasBoleto.Clear()
                End If
                If _inconsistencias IsNot Nothing Then
                    ' The message list is cleared, not set to Nothing, so Inconsistencias still
                    ' returns an empty list after disposal.
                    _inconsistencias.Clear()
                End If

                ' Informa que os recursos já foram limpos para 
                ' que chamadas subsequentes não façam nada
                Me.disposed = True
            End If
        End If

    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose

        ' Goes through the overridable overload so that a derived class overriding
        ' Dispose(Boolean) runs its own cleanup from this single entry point.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub
    ''' <summary>
    ''' Both lists start empty, so the validation methods and loops can run on a new object without
    ''' a null test.
    ''' </summary>
    Public Sub New()
        ParcelasBoleto = New List(Of ParcelaBoleto)
        _inconsistencias = New List(Of String)
    End Sub

    ''' <summary>
    ''' Returns the live list, not a copy, so a caller can add to it or clear it. EstaValido swaps
    ''' in a new list at its start, so read this property after validation rather than holding it
    ''' from before.
    ''' </summary>
    Public ReadOnly Property Inconsistencias() As List(Of String)
        Get
            Return _inconsistencias
        End Get
    End Property

    ''' <summary>
    ''' Unqualified form writes the element without a namespace prefix. The other properties marked
    ''' with XmlElement use the same setting.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Banco() As Short
        Get
            Return Me._Banco
        End Get
        Set(ByVal value As Short)
            Me._Banco = value
        End Set
    End Property

    ''' <summary>
    ''' Long key part. EstaValido requires it to be above zero and within the BigInt range check,
    ''' and together with Banco it selects the rows Consultar loads.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property SeuNumero() As Long
        Get
            Return Me._SeuNumero
        End Get
        Set(ByVal value As Long)
            Me._SeuNumero = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "date" writes only the date part, so a time of day is lost on a round trip. The
    ''' same holds for DataDaCorrecao and DataVencimento.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataDeCalculo() As Nullable(Of Date)
        Get
            Return Me._DataDeCalculo
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataDeCalculo = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property DataGeracao() As String
        Get
            Return Me._DataGeracao
        End Get
        Set(ByVal value As String)
            Me._DataGeracao = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so the XML can omit it. NumeroArquivoRemessaSpecified writes it only when it is
    ''' positive.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroArquivoRemessa() As Nullable(Of Integer)
        Get
            Return Me._NumeroArquivoRemessa
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._NumeroArquivoRemessa = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property MensagemLocalPagamento() As String
        Get
            Return Me._MensagemLocalPagamento
        End Get
        Set(ByVal value As String)
            Me._MensagemLocalPagamento = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroDocumento() As String
        Get
            Return Me._NumeroDocumento
        End Get
        Set(ByVal value As String)
            Me._NumeroDocumento = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Aceite() As String
        Get
            Return Me._Aceite
        End Get
        Set(ByVal value As String)
            Me._Aceite = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property EspecieDaMoeda() As String
        Get
            Return Me._EspecieDaMoeda
        End Get
        Set(ByVal value As String)
            Me._EspecieDaMoeda = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Carteira() As String
        Get
            Return Me._Carteira
        End Get
        Set(ByVal value As String)
            Me._Carteira = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property EspecieDoDocumento() As String
        Get
            Return Me._EspecieDoDocumento
        End Get
        Set(ByVal value As String)
            Me._EspecieDoDocumento = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property AgenciaCodigoCedenteNoBanco() As String
        Get
            Return Me._AgenciaCodigoCedenteNoBanco
        End Get
        Set(ByVal value As String)
            Me._AgenciaCodigoCedenteNoBanco = value
        End Set
    End Property

    ''' <summary>
    ''' Required. EstaValido reports Nothing or empty and applies the 27-character limit, and Salvar
    ''' copies it without a Nothing guard.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NossoNumero() As String
        Get
            Return Me._NossoNumero
        End Get
        Set(ByVal value As String)
            Me._NossoNumero = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorDesconto() As Decimal
        Get
            Return Me._ValorDesconto
        End Get
        Set(ByVal value As Decimal)
            Me._ValorDesconto = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorDeducao() As Decimal
        Get
            Return Me._ValorDeducao
        End Get
        Set(ByVal value As Decimal)
            Me._ValorDeducao = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorAcrescimo() As Decimal
        Get
            Return Me._ValorAcrescimo
        End Get
        Set(ByVal value As Decimal)
            Me._ValorAcrescimo = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorCobrado() As Decimal
        Get
            Return Me._ValorCobrado
        End Get
        Set(ByVal value As Decimal)
            Me._ValorCobrado = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorBoleto() As Decimal
        Get
            Return Me._ValorBoleto
        End Get
        Set(ByVal value As Decimal)
            Me._ValorBoleto = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Instrucao() As String
        Get
            Return Me._Instrucao
        End Get
        Set(ByVal value As String)
            Me._Instrucao = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property InstrucaoParaImpressaoUAU() As String
        Get
            Return Me._InstrucaoParaImpressaoUAU
        End Get
        Set(ByVal value As String)
            Me._InstrucaoParaImpressaoUAU = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CampoLivre() As String
        Get
            Return Me._CampoLivre
        End Get
        Set(ByVal value As String)
            Me._CampoLivre = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataDaCorrecao() As Nullable(Of Date)
        Get
            Return Me._DataDaCorrecao
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataDaCorrecao = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property UsoDoBanco() As String
        Get
            Return Me._UsoDoBanco
        End Get
        Set(ByVal value As String)
            Me._UsoDoBanco = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable. EstaValido rejects Nothing, zero and negative values, and its message quotes
    ''' CpfCnpjCliente, which Salvar does not store.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CodigoCliente() As Nullable(Of Integer)
        Get
            Return Me._CodigoCliente
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._CodigoCliente = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CpfCnpjCliente() As String
        Get
            Return Me._CpfCnpjCliente
        End Get
        Set(ByVal value As String)
            Me._CpfCnpjCliente = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataVencimento() As Nullable(Of Date)
        Get
            Return Me._DataVencimento
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataVencimento = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to ValDiaAtraso_Bol. Zero passes EstaValido as not informed.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorDeUmDiaDeAtraso() As Decimal
        Get
            Return Me._ValorDeUmDiaDeAtraso
        End Get
        Set(ByVal value As Decimal)
            Me._ValorDeUmDiaDeAtraso = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorMultaAtraso() As Decimal
        Get
            Return Me._ValorMultaAtraso
        End Get
        Set(ByVal value As Decimal)
            Me._ValorMultaAtraso = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorMoraMulta() As Decimal
        Get
            Return Me._ValorMoraMulta
        End Get
        Set(ByVal value As Decimal)
            Me._ValorMoraMulta = value
        End Set
    End Property

    ''' <summary>
    ''' Company code. EstaValido requires it to be above zero, with no range check. Salvar writes it
    ''' twice, as Empresa_Bol and EmpresaPcb_bol, and passes it to each installment.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Empresa() As Short
        Get
            Return Me._Empresa
        End Get
        Set(ByVal value As Short)
            Me._Empresa = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ContaBanco() As String
        Get
            Return Me._ContaBanco
        End Get
        Set(ByVal value As String)
            Me._ContaBanco = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property BoletoParcial() As SimNao
        Get
            Return Me._BoletoParcial
        End Get
        Set(ByVal value As SimNao)
            Me._BoletoParcial = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property LinhaDigitavel() As String
        Get
            Return Me._LinhaDigitavel
        End Get
        Set(ByVal value As String)
            Me._LinhaDigitavel = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property DataAlteracao() As String
        Get
            Return Me._DataAlteracao
        End Get
        Set(ByVal value As String)
            Me._DataAlteracao = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NomeCedenteDaRemessa() As String
        Get
            Return Me._NomeCedenteDaRemessa
        End Get
        Set(ByVal value As String)
            Me._NomeCedenteDaRemessa = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property EnviarPorEmail() As SimNao
        Get
            Return Me._EnviarPorEmail
        End Get
        Set(ByVal value As SimNao)
            Me._EnviarPorEmail = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "dateTime" keeps the time of day, unlike the "date" fields.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="dateTime")>
    Public Property DataEnvioPorEmail() As Nullable(Of Date)
        Get
            Return Me._DataEnvioPorEmail
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataEnvioPorEmail = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="dateTime")>
    Public Property DataReenvioPorEmail() As Nullable(Of Date)
        Get
            Return Me._DataReenvioPorEmail
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataReenvioPorEmail = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Origem() As Nullable(Of Integer)
        Get
            Return Me._Origem
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._Origem = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Agrupado() As SimNao
        Get
            Return Me._Agrupado
        End Get
        Set(ByVal value As SimNao)
            Me._Agrupado = value
        End Set
    End Property

    ''' <summary>
    ''' Byte read from StatusCarteira_Rea of the first RecebAuto row. Within this class it is used
    ''' only when saving installments.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property StatusDaCarteira() As Byte
        Get
            Return Me._StatusDaCarteira
        End Get
        Set(ByVal value As Byte)
            Me._StatusDaCarteira = value
        End Set
    End Property

    ''' <summary>
    ''' Installments are written inside one ParcelasBoleto element, one ParcelaBoleto element each.
    ''' IsNullable False means Nothing items are skipped rather than written as nil.
    ''' </summary>
    <XmlArray(Form:=XmlSchemaForm.Unqualified),
     XmlArrayItem("ParcelaBoleto", Form:=XmlSchemaForm.Unqualified, IsNullable:=False)>
    Public Property ParcelasBoleto() As List(Of ParcelaBoleto)
        Get
            Return Me._ParcelasBoleto
        End Get
        Set(ByVal value As List(Of ParcelaBoleto))
            Me._ParcelasBoleto = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property PadraoCobranca() As Nullable(Of Integer)
        Get
            Return Me._PadraoCobranca
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._PadraoCobranca = value
        End Set
    End Property

    ''' <summary>
    ''' Agencia, Convenio and CGC are copied as text into both rows and back in Carregar. EstaValido
    ''' applies no rule to them.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Agencia() As String
        Get
            Return Me._Agencia
        End Get
        Set(ByVal value As String)
            Me._Agencia = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property Convenio() As String
        Get
            Return Me._Convenio
        End Get
        Set(ByVal value As String)
            Me._Convenio = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TipoInscricao() As Nullable(Of Byte)
        Get
            Return Me._TipoInscricao
        End Get
        Set(ByVal value As Nullable(Of Byte))
            Me._TipoInscricao = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CGC() As String
        Get
            Return Me._CGC
        End Get
        Set(ByVal value As String)
            Me._CGC = value
        End Set
    End Property

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TipoCobrancaCNAB() As Nullable(Of Byte)
        Get
            Return Me._TipoCobrancaCNAB
        End Get
        Set(ByVal value As Nullable(Of Byte))
            Me._TipoCobrancaCNAB = value
        End Set
    End Property

    ''' <summary>
    ''' Has no XmlElement attribute, but XmlSerializer still writes it as a public read-write
    ''' property, using default element settings.
    ''' </summary>
    Public Property RegistroOnLine() As SimNao
        Get
            Return Me._RegistroOnLine
        End Get
        Set(ByVal value As SimNao)
            Me._RegistroOnLine = value
        End Set
    End Property

    ''' <summary>
    ''' Always False, so the message list never appears in the XML.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property InconsistenciasSpecified() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' DataAlteracao and DataGeracao are text, and only Nothing suppresses them. An empty string is
    ''' still written as an empty element.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property DataAlteracaoSpecified() As Boolean
        Get
            Return DataAlteracao IsNot Nothing
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property DataDaCorrecaoSpecified() As Boolean
        Get
            ' A nullable date is written only when it holds a value. DataDeCalculo,
            ' DataEnvioPorEmail, DataReenvioPorEmail and DataVencimento follow the same HasValue
            ' rule.
            Return DataDaCorrecao.HasValue
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property DataDeCalculoSpecified() As Boolean
        Get
            Return DataDeCalculo.HasValue
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property DataEnvioPorEmailSpecified() As Boolean
        Get
            Return DataEnvioPorEmail.HasValue
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property DataReenvioPorEmailSpecified() As Boolean
        Get
            Return DataReenvioPorEmail.HasValue
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property DataGeracaoSpecified() As Boolean
        Get
            Return DataGeracao IsNot Nothing
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property DataVencimentoSpecified() As Boolean
        Get
            Return DataVencimento.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Here both Nothing and an empty string suppress the element.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property LinhaDigitavelSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(LinhaDigitavel)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property NomeCedenteDaRemessaSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(NomeCedenteDaRemessa)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property UsoDoBancoSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(UsoDoBanco)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property InstrucaoSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(Instrucao)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property InstrucaoParaImpressaoUAUSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(InstrucaoParaImpressaoUAU)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property CampoLivreSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(CampoLivre)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property MensagemLocalPagamentoSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(MensagemLocalPagamento)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property AceiteSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(Aceite)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property EspecieDaMoedaSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(EspecieDaMoeda)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property EspecieDoDocumentoSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(EspecieDoDocumento)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property AgenciaCodigoCedenteNoBancoSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(AgenciaCodigoCedenteNoBanco)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property NossoNumeroSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(NossoNumero)
        End Get
    End Property

    ''' <summary>
    ''' A company code of zero or less is left out of the XML.
    ''' </summary>
    Public ReadOnly Property EmpresaSpecified() As Boolean
        Get
            Return Empresa > 0
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property CpfCnpjClienteSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(CpfCnpjCliente)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property NumeroArquivoRemessaSpecified() As Boolean
        Get
            ' Only a positive remittance number is written.
            Return NumeroArquivoRemessa > 0
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property NumeroDocumentoSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(NumeroDocumento)
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property CarteiraSpecified() As Boolean
        Get
            Return Not String.IsNullOrEmpty(Carteira)
        End Get
    End Property


    ''' <summary>
    ''' A non-positive ValorBoleto returns False without adding a message; EstaValido adds its own
    ''' for that case. Partial boletos (BoletoParcial = Sim) skip the sum check and return True.
    ''' </summary>
    Public Function ValideValorDoBoleto() As Boolean
        Dim soma As Decimal

        'verifica se é maior que zero
        If Me.ValorBoleto <= 0 Then
            Return False
        End If
        ' Equals compares enum values. Nao, or any other value, continues to the sum check.
        If Me.BoletoParcial.Equals(SimNao.Sim) Then
            Return True
        End If
        soma = 0
        ' The comparison is exact Decimal equality with no rounding tolerance. Example:
        ' ValorBoleto 1000.00 with installments of 400.00 and 599.99 sums to 999.99, reports a
        ' difference of 0.01 and returns False. An empty installment list sums to 0, so a
        ' non-partial boleto with no installments always fails here.
        soma = (Me.ParcelasBoleto.Select(Function(valorTotal) valorTotal.Valor).Sum)
        If Not Me.ValorBoleto.Equals(soma) Then
            ' The difference is ValorBoleto minus the sum, so it is negative when the installments
            ' exceed the boleto. Example: 1000.00 against installments totalling 1000.50 gives
            ' -0.50. FormatNumber shows two decimals in the current culture.
            _inconsistencias.Add("O valor da soma das parcelas do boleto [" & FormatNumber(soma, 2) & "] está diferente do valor do boleto [" & FormatNumber(Me.ValorBoleto, 2) & "]. Diferença de [" & FormatNumber(Me.ValorBoleto - soma, 2) & "] ")
        End If

        ' Equals is evaluated a second time instead of reusing the earlier test; the result is the
        ' same.
        Return Me.ValorBoleto.Equals(soma)

    End Function

    ''' <summary>
    ''' Adds one message for every group of installments that share Obra, NumeroDaVenda,
    ''' NumeroDaParcela, NumeroDaParcelaGeral and TipoDaParcela. Example: three installments, two
    ''' with identical five values, give one group with quantidade 2, one message, and True.
    ''' </summary>
    Public Function ExisteParcelasDuplicadasNoBoleto() As Boolean
        ' Declared As Object, so Obra, NumeroDaVenda, quantidade and the other members are
        ' resolved late, at run time. Renaming a field in the Select below fails only when the
        ' loop runs, not at compile time.
        Dim parcelasDuplicadas As Object
        Dim cont As Integer
        ' A single installment cannot be duplicated. An empty list still runs the query and
        ' returns False.
        If Me.ParcelasBoleto.Count = 1 Then Return False
        ' Where drops groups whose count is 1, so the resulting list holds only keys that repeat.
        ' The query runs entirely in memory over ParcelasBoleto.
        parcelasDuplicadas = (From parcelaDuplicada In Me.ParcelasBoleto
                             Group By
                             Obra = parcelaDuplicada.Obra,
                             NumeroDaVenda = parcelaDuplicada.NumeroDaVenda,
                             NumeroDaParcela = parcelaDuplicada.NumeroDaParcela,
                             NumeroDaParcelaGeral = parcelaDuplicada.NumeroDaParcelaGeral,
                             TipoDaParcela = parcelaDuplicada.TipoDaParcela
        Into quantidade = Count() Where quantidade > 1 Select Obra, NumeroDaVenda, NumeroDaParcela, NumeroDaParcelaGeral, TipoDaParcela, quantidade).ToList

        ' Count and the item members are resolved late because the variable is Object. With an
        ' empty list the loop runs zero times.
        For cont = 0 To parcelasDuplicadas.Count - 1 Step 1
            _inconsistencias.Add("[" & parcelasDuplicadas(cont).Obra & "]-[" & parcelasDuplicadas(cont).NumeroDaVenda & "]-[" & parcelasDuplicadas(cont).NumeroDaParcela & "]-[" & parcelasDuplicadas(cont).NumeroDaParcelaGeral & "]-[" & parcelasDuplicadas(cont).TipoDaParcela & "]. O registro chave [Obra]-[NumeroDaVenda]-[NumeroDaParcela]-[NumeroDaParcelaGeral]-[TipoDaParcela], possui [" & parcelasDuplicadas(cont).quantidade & "] registros idênticos.")
        Next

        ' Late-bound member names are not case-sensitive in Visual Basic, so the lower-case count
        ' reaches List.Count.
        Return parcelasDuplicadas.count > 0

    End Function

    ''' <summary>
    ''' Runs every check without stopping at the first failure, so all problems are listed together.
    ''' Returns False if any check failed.
    ''' </summary>
    Public Function EstaValido() As Boolean
        ' Starts True and is only ever set to False, so a single failed rule fails the whole call.
        Dim resultadoValidacao As Boolean = True
        ' The range and length limits live in these helper objects, not in this class. New
        ' instances are created on every call.
        Dim validacoesDoBoleto As New ValidacoesDoBoleto
        Dim validacoesGerais As New ValidacoesGerais
        Try
            ' The list is replaced, not cleared, so a reference taken from Inconsistencias before
            ' this call keeps the old messages. ExisteParcelasDuplicadasNoBoleto and
            ' ValideValorDoBoleto write into the new list, so they must run after this line.
            _inconsistencias = New List(Of String)

            ' The range check runs only for positive values. Zero and negative values get the "not
            ' informed" message.
            If Me.SeuNumero <= 0 Then
                ' Example: SeuNumero 0 or -5 reports not informed, while 123 goes on to the BigInt
                ' range check.
                resultadoValidacao = False
                _inconsistencias.Add("    - Seu número não informado.")
            ElseIf Not validacoesGerais.EstaNoIntervaloBigInt(Me.SeuNumero) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Seu número inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            ' DataDeCalculo must have a value because Salvar reads DataDeCalculo.Value, both for
            ' DataEmis_Bol and for each installment.
            If Not Me.DataDeCalculo.HasValue Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Data de cálculo não foi informada.")
            End If

            ' Only Nothing fails here. An empty or non-date string passes, then throws in Salvar's
            ' CDate when there is at least one installment.
            If Me.DataGeracao Is Nothing Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Data de geração do não foi informada.")
            End If

            ' HasValue is tested first with OrElse, so neither the comparison nor the later .Value
            ' runs on Nothing. Example: Nothing and 0 both report "deve ser maior que zero", while
            ' 5 goes on to the Integer range check.
            If Not Me.NumeroArquivoRemessa.HasValue OrElse Me.NumeroArquivoRemessa <= 0 Then
                resultadoValidacao = False
                _inconsistencias.Add("    - O número do arquivo de remessa deve ser maior que zero.")
            ElseIf Not validacoesGerais.EstaNoIntervaloInt(Me.NumeroArquivoRemessa.Value) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Número do arquivo de remessa inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            ' Optional text fields pass when Nothing or empty; only a present value is
            ' length-checked. Limits: 210 here, 3 for Aceite, 15 for currency, document kind and
            ' UsoDoBanco, 27 for the agency code, 840 for both instructions, 50 for CampoLivre, 20
            ' for ContaBanco.
            If Not String.IsNullOrEmpty(Me.MensagemLocalPagamento) Then
                If (Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.MensagemLocalPagamento, 210)) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - A mensagem de local de pagamento inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            ' Required text fields (NumeroDocumento, Carteira, NossoNumero) fail when Nothing or
            ' empty. Otherwise they are length-checked against 18, 50 and 27.
            If String.IsNullOrEmpty(Me.NumeroDocumento) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Número do documento não informado.")
            ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.NumeroDocumento, 18) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Número do documento inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            If Not String.IsNullOrEmpty(Me.Aceite) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.Aceite, 3) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Aceite inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Not String.IsNullOrEmpty(Me.EspecieDaMoeda) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.EspecieDaMoeda, 15) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Especie da moeda inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If


            If String.IsNullOrEmpty(Me.Carteira) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Código da carteira não informado.")
            ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.Carteira, 50) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Código da carteira inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            If Not String.IsNullOrEmpty(Me.EspecieDoDocumento) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.EspecieDoDocumento, 15) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Espécie do documento inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Not String.IsNullOrEmpty(Me.AgenciaCodigoCedenteNoBanco) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.AgenciaCodigoCedenteNoBanco, 27) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Agência/Código do cedente inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If


            If String.IsNullOrEmpty(Me.NossoNumero) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Nosso número não informado.")
            ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.NossoNumero, 27) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Nosso número inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            ' ValorBoleto is also tested by ValideValorDoBoleto. A non-positive value gets this
            ' message here and returns False there without a second message.
            If Me.ValorBoleto <= 0 Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Valor do boleto deve ser maior que zero.")
            ElseIf Not validacoesGerais.EstaNoIntervaloDeValores(Me.ValorBoleto) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Valor do boleto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            ' Zero means the amount was not informed and is accepted. The ElseIf chain reports one
            ' problem per amount, so a negative value is neither range-checked nor compared with
            ' ValorBoleto.
            If Me.ValorDeducao <> 0 Then
                If Me.ValorDeducao < 0 Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor da dedução não pode ser negativo.")
                ElseIf Not validacoesGerais.EstaNoIntervaloDeValores(Me.ValorDeducao) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor da dedução inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                ElseIf Not validacoesDoBoleto.ValorMaiorQueDesconto(Me.ValorBoleto, Me.ValorDeducao) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor da dedução deve ser menor que o valor do boleto.")
                End If
            End If

            If Me.ValorDesconto <> 0 Then
                If Me.ValorDesconto < 0 Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor do desconto não pode ser negativo.")
                ElseIf Not validacoesGerais.EstaNoIntervaloDeValores(Me.ValorDesconto) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor do desconto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                ElseIf Not validacoesDoBoleto.ValorMaiorQueDesconto(Me.ValorBoleto, Me.ValorDesconto) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor do desconto deve ser menor que o valor do boleto.")
                End If
            End If

            ' ValorCobrado is checked only for sign and range. It is not compared with
            ' ValorBoleto.
            If Me.ValorCobrado <> 0 Then
                If Me.ValorCobrado < 0 Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor cobrado não pode ser negativo.")
                ElseIf Not validacoesGerais.EstaNoIntervaloDeValores(Me.ValorCobrado) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor cobrado inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Not String.IsNullOrEmpty(Me.Instrucao) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.Instrucao, 840) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Instrução inválida, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Not String.IsNullOrEmpty(Me.InstrucaoParaImpressaoUAU) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.InstrucaoParaImpressaoUAU, 840) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Instrução para impressão do UAU inválida, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Not String.IsNullOrEmpty(Me.CampoLivre) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.CampoLivre, 50) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Campo livre inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Not String.IsNullOrEmpty(Me.UsoDoBanco) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.UsoDoBanco, 15) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Uso do banco inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            ' A Nothing CodigoCliente is rejected too: the lifted comparison gives Nothing, so
            ' OrElse evaluates Not HasValue, which is True. CpfCnpjCliente may be empty in the
            ' message.
            If Me.CodigoCliente <= 0 OrElse Not Me.CodigoCliente.HasValue Then
                resultadoValidacao = False
                _inconsistencias.Add("    - O código do cliente com CPF/CNPJ [" & Me.CpfCnpjCliente & "] não está cadastrado ou não foi informado.")
            End If

            If Not Me.DataVencimento.HasValue Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Data de vencimento do boleto não foi informada.")
            End If

            ' The late-payment amounts follow the same pattern: zero means not informed, and a
            ' non-zero value is checked only for sign and range, with no comparison to
            ' ValorBoleto.
            If Me.ValorDeUmDiaDeAtraso <> 0 Then
                If Me.ValorDeUmDiaDeAtraso < 0 Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor de um dia de atraso não pode ser negativo.")
                ElseIf Not validacoesGerais.EstaNoIntervaloDeValores(Me.ValorDeUmDiaDeAtraso) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor de um dia de atraso inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Me.ValorMultaAtraso <> 0 Then
                If Me.ValorMultaAtraso < 0 Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor da multa por atraso não pode ser negativo.")
                ElseIf Not validacoesGerais.EstaNoIntervaloDeValores(Me.ValorMultaAtraso) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor da multa por atraso inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            If Me.ValorMoraMulta <> 0 Then
                If Me.ValorMoraMulta < 0 Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor da mora multa não pode ser negativo.")
                ElseIf Not validacoesGerais.EstaNoIntervaloDeValores(Me.ValorMoraMulta) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Valor da mora multa inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            ' The company code is checked only for being positive.
            If Me.Empresa <= 0 Then
                resultadoValidacao = False
                _inconsistencias.Add("    - Código da empresa não foi informado.")
            End If

            If Me.Banco <= 0 Then
                resultadoValidacao = False
                _inconsistencias.Add("    - O código do banco não foi informado.")
            ElseIf Not validacoesGerais.EstaNoIntervaloSmallInt(Me.Banco) Then
                resultadoValidacao = False
                _inconsistencias.Add("    - O código do banco inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            If Not String.IsNullOrEmpty(Me.ContaBanco) Then
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.ContaBanco, 20) Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Conta inválida, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If
            End If

            ' Both helpers add their own messages; only the result flag is set here.
            If Me.ExisteParcelasDuplicadasNoBoleto() Then
                resultadoValidacao = False
            End If

            ' Runs after the duplicate check, so duplicate messages come before the sum message in
            ' the list.
            If Not Me.ValideValorDoBoleto() Then
                resultadoValidacao = False
            End If

            ' Each invalid installment adds a header line naming its key, followed by that
            ' installment's own messages.
            For Each parcela As ParcelaBoleto In Me.ParcelasBoleto

                ' EstaValida fills the installment's own Inconsistencias. AddRange then copies
                ' those strings into this list, right after the header line.
                If Not parcela.EstaValida() Then
                    resultadoValidacao = False
                    _inconsistencias.Add("    - Inconsistências encontradas na parcela (Empresa: " & Me.Empresa & " Obra: " & parcela.Obra & " Numero da Venda: " & parcela.NumeroDaVenda & " Número da Parcela: " & parcela.NumeroDaParcela & " Número Geral da Parcela: " & parcela.NumeroDaParcelaGeral & " Tipo de Parcela: " & parcela.TipoDaParcela & "):")
                    _inconsistencias.AddRange(parcela.Inconsistencias)
                End If
            Next

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Salvar()
        ' Two records are built. BoletoConfirmadoInfo is filled from the properties, and
        ' BoletoInfo is then copied from it. Repositorio.Boleto inserts the second record and
        ' BoletoConfirmado inserts the first.
        Dim boletoConfirmado As New BoletoConfirmado
        Dim boletoConfirmadoInfo As New BoletoConfirmadoInfo

        Dim repositorioBoleto As New Repositorio.Boleto
        Dim boletoInfo As New BoletoInfo

        Try
            ' Unguarded assignments write a value even when it is zero or Nothing. Guarded ones
            ' leave the column untouched when the property has no value.
            boletoConfirmadoInfo.Banco_Bol = Me.Banco
            boletoConfirmadoInfo.SeuNum_Bol = Me.SeuNumero
            boletoConfirmadoInfo.Empresa_Bol = Me.Empresa

            boletoConfirmadoInfo.ClienteVen_Bol = Me.CodigoCliente

            ' Each IsNot Nothing or HasValue guard in this block has a matching IsColumnNull guard
            ' in the BoletoInfo copy below.
            If Me.NumeroDocumento IsNot Nothing Then
                boletoConfirmadoInfo.NumDoc_Bol = Me.NumeroDocumento
            End If

            If Me.Aceite IsNot Nothing Then
                boletoConfirmadoInfo.Aceite_Bol = Me.Aceite
            End If

            If Me.EspecieDaMoeda IsNot Nothing Then
                boletoConfirmadoInfo.Especie_Bol = Me.EspecieDaMoeda
            End If

            If Me.AgenciaCodigoCedenteNoBanco IsNot Nothing Then
                boletoConfirmadoInfo.AgCodCed_Bol = Me.AgenciaCodigoCedenteNoBanco
            End If

            ' NossoNumero and Carteira are copied without a Nothing test. EstaValido requires
            ' both.
            boletoConfirmadoInfo.NossoNum_Bol = Me.NossoNumero

            boletoConfirmadoInfo.ValDesconto_Bol = Me.ValorDesconto
            boletoConfirmadoInfo.ValDeducao_Bol = Me.ValorDeducao
            boletoConfirmadoInfo.ValMoraMulta_Bol = Me.ValorMoraMulta
            boletoConfirmadoInfo.ValAcrescimo_Bol = Me.ValorAcrescimo
            boletoConfirmadoInfo.ValCobrado_Bol = Me.ValorCobrado
            boletoConfirmadoInfo.ValDoc_Bol = Me.ValorBoleto

            If Me.DataDaCorrecao.HasValue Then
                boletoConfirmadoInfo.DataCorrecao_Bol = Me.DataDaCorrecao
            End If

            If Me.UsoDoBanco IsNot Nothing Then
                boletoConfirmadoInfo.UsoBanco_Bol = Me.UsoDoBanco
            End If

            If Me.ContaBanco IsNot Nothing Then
                boletoConfirmadoInfo.ContaBanco_Bol = Me.ContaBanco
            End If

            ' Assigned as the enum. Carregar converts the column back through Integer.
            boletoConfirmadoInfo.BoletoParcial_Bol = Me.BoletoParcial

            If Me.LinhaDigitavel IsNot Nothing Then
                boletoConfirmadoInfo.LinhaDigitavel_Bol = Me.LinhaDigitavel
            End If

            ' .Value throws when DataDeCalculo is Nothing. EstaValido reports that case, so run it
            ' before saving.
            boletoConfirmadoInfo.DataEmis_Bol = Me.DataDeCalculo.Value
            ' The raw DataGeracao text goes into DataGera_Bol. Only the installment call further
            ' down parses it with CDate.
            boletoConfirmadoInfo.DataGera_Bol = Me.DataGeracao
            boletoConfirmadoInfo.NumArq_Bol = Me.NumeroArquivoRemessa

            If Me.MensagemLocalPagamento IsNot Nothing Then
                boletoConfirmadoInfo.LocalPgto_bol = Me.MensagemLocalPagamento
            End If

            If Me.Instrucao IsNot Nothing Then boletoConfirmadoInfo.Instrucao_bol = Me.Instrucao

            boletoConfirmadoInfo.Carteira_Bol = Me.Carteira

            If Me.EspecieDoDocumento IsNot Nothing Then
                boletoConfirmadoInfo.EspecieDoc_bol = Me.EspecieDoDocumento
            End If

            If Me.CampoLivre IsNot Nothing Then boletoConfirmadoInfo.CampoLivre_bol = Me.CampoLivre

            ' DataVencimento is assigned as a nullable without a HasValue test. EstaValido
            ' requires it.
            boletoConfirmadoInfo.DataVenc_Bol = Me.DataVencimento
            boletoConfirmadoInfo.ValMultaAtraso_Bol = Me.ValorMultaAtraso
            boletoConfirmadoInfo.ValDiaAtraso_Bol = Me.ValorDeUmDiaDeAtraso

            If Me.InstrucaoParaImpressaoUAU IsNot Nothing Then
                boletoConfirmadoInfo.InstrucaoImp_bol = Me.InstrucaoParaImpressaoUAU
            End If

            ' Only SimNao.Nao maps to 0. Every other value, including one that matches no enum
            ' member, maps to 6.
            If Me.RegistroOnLine = SimNao.Nao Then
                boletoConfirmadoInfo.StatusBanco_bol = 0
            Else
                boletoConfirmadoInfo.StatusBanco_bol = 6
            End If

            ' Any EnviarPorEmail value other than Sim or Nao leaves the column unset, and the
            ' IsColumnNull copy below then skips it as well.
            If Me.EnviarPorEmail = SimNao.Sim OrElse Me.EnviarPorEmail = SimNao.Nao Then
                boletoConfirmadoInfo.EnviaPorEmail_bol = Me.EnviarPorEmail
            End If

            If Me.DataEnvioPorEmail.HasValue Then
                boletoConfirmadoInfo.DataEnvioPorEmail_bol = Me.DataEnvioPorEmail
            End If
            If Me.DataReenvioPorEmail.HasValue Then
                boletoConfirmadoInfo.DataReenvioPorEmail_bol = Me.DataReenvioPorEmail
            End If

            If Me.NomeCedenteDaRemessa IsNot Nothing Then
                boletoConfirmadoInfo.CedenteRemessa_bol = Me.NomeCedenteDaRemessa
            End If
            ' EstaValido checks none of Origem, PadraoCobranca or TipoInscricao. If any of them is
            ' Nothing, .Value throws InvalidOperationException here and no row is inserted.
            boletoConfirmadoInfo.Origem_bol = Me.Origem.Value
            boletoConfirmadoInfo.NumPcb_bol = Me.PadraoCobranca.Value
            boletoConfirmadoInfo.Agencia_bol = Me.Agencia
            boletoConfirmadoInfo.Convenio_bol = Me.Convenio
            boletoConfirmadoInfo.TipoInsc_bol = Me.TipoInscricao.Value
            boletoConfirmadoInfo.CGC_bol = Me.CGC
            boletoConfirmadoInfo.EmpresaPcb_bol = Me.Empresa
            ' TipoCobrancaCNAB is copied as a nullable, unlike Origem, PadraoCobranca and
            ' TipoInscricao, which are read through .Value.
            boletoConfirmadoInfo.TipoCobranca_bol = Me.TipoCobrancaCNAB
            boletoConfirmadoInfo.RegistroOnLine_Bol = Me.RegistroOnLine
            ' Salvar sets OrigemBoleto_bol to 0 in both rows, whatever Origem holds.
            boletoConfirmadoInfo.OrigemBoleto_bol = 0

            ' boletoInfo is copied from boletoConfirmadoInfo, not from Me, so a column left unset
            ' above (for example NumeroDocumento being Nothing) stays unset here through
            ' IsColumnNull. Any field mapped above must be mirrored below or the two rows will
            ' differ.
            boletoInfo.Banco_Bol = boletoConfirmadoInfo.Banco_Bol
            boletoInfo.SeuNum_Bol = boletoConfirmadoInfo.SeuNum_Bol
            boletoInfo.Empresa_bol = boletoConfirmadoInfo.Empresa_Bol
            boletoInfo.ClienteVen_Bol = boletoConfirmadoInfo.ClienteVen_Bol

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.NumDoc_Bol) Then
                boletoInfo.NumDoc_Bol = boletoConfirmadoInfo.NumDoc_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.Aceite_Bol) Then
                boletoInfo.Aceite_Bol = boletoConfirmadoInfo.Aceite_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.Especie_Bol) Then
                boletoInfo.Especie_Bol = boletoConfirmadoInfo.Especie_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.AgCodCed_Bol) Then
                boletoInfo.AgCodCed_Bol = boletoConfirmadoInfo.AgCodCed_Bol
            End If

            boletoInfo.NossoNum_Bol = boletoConfirmadoInfo.NossoNum_Bol

            boletoInfo.ValDesconto_Bol = boletoConfirmadoInfo.ValDesconto_Bol
            boletoInfo.ValDeducao_Bol = boletoConfirmadoInfo.ValDeducao_Bol
            boletoInfo.ValMoraMulta_Bol = boletoConfirmadoInfo.ValMoraMulta_Bol
            boletoInfo.ValAcrescimo_Bol = boletoConfirmadoInfo.ValAcrescimo_Bol
            boletoInfo.ValCobrado_Bol = boletoConfirmadoInfo.ValCobrado_Bol
            boletoInfo.ValDoc_Bol = boletoConfirmadoInfo.ValDoc_Bol

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.DataCorrecao_Bol) Then
                boletoInfo.DataCorrecao_Bol = boletoConfirmadoInfo.DataCorrecao_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.UsoBanco_Bol) Then
                boletoInfo.UsoBanco_Bol = boletoConfirmadoInfo.UsoBanco_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.ContaBanco_Bol) Then
                boletoInfo.ContaBanco_bol = boletoConfirmadoInfo.ContaBanco_Bol
            End If

            boletoInfo.BoletoParcial_bol = boletoConfirmadoInfo.BoletoParcial_Bol

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.LinhaDigitavel_Bol) Then
                boletoInfo.LinhaDigitavel_Bol = boletoConfirmadoInfo.LinhaDigitavel_Bol
            End If

            ' DataEmis, DataGera and NumArq are copied unguarded because they were set unguarded
            ' above.
            boletoInfo.DataEmis_Bol = boletoConfirmadoInfo.DataEmis_Bol
            boletoInfo.DataGera_Bol = boletoConfirmadoInfo.DataGera_Bol
            boletoInfo.NumArq_Bol = boletoConfirmadoInfo.NumArq_Bol

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.LocalPgto_Bol) Then
                boletoInfo.LocalPgto_Bol = boletoConfirmadoInfo.LocalPgto_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.Instrucao_Bol) Then
                boletoInfo.Instrucao_Bol = boletoConfirmadoInfo.Instrucao_Bol
            End If

            boletoInfo.Carteira_Bol = boletoConfirmadoInfo.Carteira_Bol

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.EspecieDoc_Bol) Then
                boletoInfo.EspecieDoc_Bol = boletoConfirmadoInfo.EspecieDoc_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.CampoLivre_Bol) Then
                boletoInfo.CampoLivre_Bol = boletoConfirmadoInfo.CampoLivre_Bol
            End If

            boletoInfo.DataVenc_bol = boletoConfirmadoInfo.DataVenc_Bol
            boletoInfo.ValMultaAtraso_Bol = boletoConfirmadoInfo.ValMultaAtraso_Bol
            boletoInfo.ValDiaAtraso_Bol = boletoConfirmadoInfo.ValDiaAtraso_Bol

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.InstrucaoImp_Bol) Then
                boletoInfo.InstrucaoImp_bol = boletoConfirmadoInfo.InstrucaoImp_Bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.EnviaPorEmail_bol) Then
                boletoInfo.EnviaPorEmail_bol = boletoConfirmadoInfo.EnviaPorEmail_bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.DataEnvioPorEmail_bol) Then
                boletoInfo.DataEnvioPorEmail_bol = boletoConfirmadoInfo.DataEnvioPorEmail_bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.DataReenvioPorEmail_bol) Then
                boletoInfo.DataReenvioPorEmail_bol = boletoConfirmadoInfo.DataReenvioPorEmail_bol
            End If

            If Not boletoConfirmadoInfo.IsColumnNull(boletoConfirmadoInfo.ColumnNames.CedenteRemessa_bol) Then
                boletoInfo.CedenteRemessa_bol = boletoConfirmadoInfo.CedenteRemessa_bol
            End If
            ' These last columns are copied unguarded as well. OrigemBoleto_bol is set to 0
            ' directly instead of being copied.
            boletoInfo.Origem_bol = boletoConfirmadoInfo.Origem_bol
            boletoInfo.NumPcb_bol = boletoConfirmadoInfo.NumPcb_bol
            boletoInfo.Agencia_bol = boletoConfirmadoInfo.Agencia_bol
            boletoInfo.Convenio_bol = boletoConfirmadoInfo.Convenio_bol
            boletoInfo.TipoInsc_bol = boletoConfirmadoInfo.TipoInsc_bol
            boletoInfo.CGC_bol = boletoConfirmadoInfo.CGC_bol
            boletoInfo.EmpresaPcb_bol = boletoConfirmadoInfo.EmpresaPcb_bol
            boletoInfo.TipoCobranca_bol = boletoConfirmadoInfo.TipoCobranca_bol
            boletoInfo.RegistroOnLine_Bol = boletoConfirmadoInfo.RegistroOnLine_Bol
            boletoInfo.OrigemBoleto_bol = 0

            ' CDate parses with the current culture, so DataAlteracao must be text that culture
            ' can read. A bad string throws before any insert. When DataAlteracao is Nothing, both
            ' rows get the column set to null explicitly.
            If Me.DataAlteracao IsNot Nothing Then
                ' CDate runs once for each row on the same text, so both rows get equal dates.
                boletoInfo.DataAlt_Bol = CDate(Me.DataAlteracao)
                boletoConfirmadoInfo.DataAlt_bol = CDate(Me.DataAlteracao)
            Else
                boletoInfo.SetColumnNull(boletoInfo.ColumnNames.DataAlt_Bol)
                boletoConfirmadoInfo.SetColumnNull(boletoConfirmadoInfo.ColumnNames.DataAlt_bol)
            End If

            ' The plain row is inserted first, then the confirmed row. Both are built from the
            ' same values.
            repositorioBoleto.Insert(boletoInfo)
            boletoConfirmado.Insert(boletoConfirmadoInfo)

            For Each parcela As ParcelaBoleto In Me.ParcelasBoleto
                ' Num_Bol is read from the confirmed info after its insert, so this loop must stay
                ' after boletoConfirmado.Insert. DataGeracao is parsed with CDate here, so it must
                ' be a date string, although EstaValido only checks that it is not Nothing.
                parcela.Salvar(Me.Empresa, Me.Banco, Me.SeuNumero, Me.Agrupado, Me.DataDeCalculo.Value, CDate(Me.DataGeracao), Me.StatusDaCarteira, Me.NumeroArquivoRemessa.Value, boletoConfirmadoInfo.Num_Bol)
            Next
        Catch ex As Exception
            ' Rethrows the exception unchanged. Salvar does not remove rows already inserted when
            ' a later step, such as an installment save, fails.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies one BoletoInfo row into the properties. Installments, Agrupado and StatusDaCarteira
    ''' are not read here; CarregarParcelasDoBoleto fills them.
    ''' </summary>
    Public Sub Carregar(ByVal dadosBoleto As BoletoInfo)
        Try
            ' A null argument leaves the object unchanged.
            If dadosBoleto Is Nothing Then Exit Sub
            ' Key and amount columns are copied directly, without null tests.
            Me.Banco = dadosBoleto.Banco_Bol
            Me.SeuNumero = dadosBoleto.SeuNum_Bol
            Me.Empresa = dadosBoleto.Empresa_bol
            ' ClienteVen_Bol goes into the nullable CodigoCliente, which EstaValido rejects when
            ' it is Nothing or not positive.
            Me.CodigoCliente = dadosBoleto.ClienteVen_Bol
            Me.NumeroDocumento = dadosBoleto.NumDoc_Bol
            Me.Aceite = dadosBoleto.Aceite_Bol
            Me.EspecieDaMoeda = dadosBoleto.Especie_Bol
            Me.AgenciaCodigoCedenteNoBanco = dadosBoleto.AgCodCed_Bol
            Me.NossoNumero = dadosBoleto.NossoNum_Bol

            Me.ValorDesconto = dadosBoleto.ValDesconto_Bol
            Me.ValorDeducao = dadosBoleto.ValDeducao_Bol
            Me.ValorMoraMulta = dadosBoleto.ValMoraMulta_Bol
            Me.ValorAcrescimo = dadosBoleto.ValAcrescimo_Bol
            Me.ValorCobrado = dadosBoleto.ValCobrado_Bol
            Me.ValorBoleto = dadosBoleto.ValDoc_Bol

            ' When the column is null, the property keeps whatever value it already had. This
            ' applies to every guarded field in this method, none of which is reset to Nothing.
            If Not dadosBoleto.IsColumnNull(dadosBoleto.ColumnNames.DataCorrecao_Bol) Then
                Me.DataDaCorrecao = dadosBoleto.DataCorrecao_Bol
            End If

            ' Unlike DataCorrecao, these text columns are read without an IsColumnNull test.
            Me.UsoDoBanco = dadosBoleto.UsoBanco_Bol
            Me.ContaBanco = dadosBoleto.ContaBanco_bol

            ' The value is converted to Integer and then implicitly to SimNao. A number with no
            ' matching enum member is still stored.
            Me.BoletoParcial = CType(dadosBoleto.BoletoParcial_bol, Integer)

            Me.LinhaDigitavel = dadosBoleto.LinhaDigitavel_Bol

            ' DataEmis_Bol is the column Salvar writes from DataDeCalculo, so the two methods
            ' carry this date there and back.
            Me.DataDeCalculo = dadosBoleto.DataEmis_Bol

            ' DataGera_Bol fills the string DataGeracao, which Salvar later parses with CDate for
            ' the installments.
            Me.DataGeracao = dadosBoleto.DataGera_Bol
            Me.NumeroArquivoRemessa = dadosBoleto.NumArq_Bol

            Me.MensagemLocalPagamento = dadosBoleto.LocalPgto_Bol
            Me.Instrucao = dadosBoleto.Instrucao_Bol
            Me.CampoLivre = dadosBoleto.CampoLivre_Bol
            Me.DataVencimento = dadosBoleto.DataVenc_bol

            Me.ValorDeUmDiaDeAtraso = dadosBoleto.ValDiaAtraso_Bol
            Me.InstrucaoParaImpressaoUAU = dadosBoleto.InstrucaoImp_bol
            Me.ValorMultaAtraso = dadosBoleto.ValMultaAtraso_Bol

            Me.Carteira = dadosBoleto.Carteira_Bol

            Me.EspecieDoDocumento = dadosBoleto.EspecieDoc_Bol


            If Not dadosBoleto.IsColumnNull(dadosBoleto.ColumnNames.DataAlt_Bol) Then
                ' With Option Strict off, the date becomes text using the current culture. Salvar
                ' turns it back with CDate, so loading and saving must run under cultures that
                ' read the same format.
                Me.DataAlteracao = dadosBoleto.DataAlt_Bol
            End If

            If Not dadosBoleto.IsColumnNull(dadosBoleto.ColumnNames.EnviaPorEmail_bol) Then
                ' Uses the same conversion as BoletoParcial: first to Integer, then implicitly to
                ' SimNao.
                Me.EnviarPorEmail = CType(dadosBoleto.EnviaPorEmail_bol, Integer)
            End If

            If Not dadosBoleto.IsColumnNull(dadosBoleto.ColumnNames.DataEnvioPorEmail_bol) Then
                Me.DataEnvioPorEmail = dadosBoleto.DataEnvioPorEmail_bol
            End If

            If Not dadosBoleto.IsColumnNull(dadosBoleto.ColumnNames.DataReenvioPorEmail_bol) Then
                Me.DataReenvioPorEmail = dadosBoleto.DataReenvioPorEmail_bol
            End If

            If Not dadosBoleto.IsColumnNull(dadosBoleto.ColumnNames.CedenteRemessa_bol) Then
                Me.NomeCedenteDaRemessa = dadosBoleto.CedenteRemessa_bol
            End If
            ' Origem, PadraoCobranca and TipoInscricao are assigned without a null test. Salvar
            ' reads their .Value, so a loaded boleto can be saved again only if these were filled.
            Me.Origem = dadosBoleto.Origem_bol
            Me.PadraoCobranca = dadosBoleto.NumPcb_bol
            Me.Agencia = dadosBoleto.Agencia_bol
            Me.Convenio = dadosBoleto.Convenio_bol
            Me.TipoInscricao = dadosBoleto.TipoInsc_bol
            Me.CGC = dadosBoleto.CGC_bol
            Me.TipoCobrancaCNAB = dadosBoleto.TipoCobranca_bol
            ' RegistroOnLine is restored from RegistroOnLine_Bol, not from StatusBanco_bol.
            Me.RegistroOnLine = CType(dadosBoleto.RegistroOnLine_Bol, Integer)

        Catch ex As Exception
            ' Rethrows without change. Properties assigned before the failure keep their new
            ' values.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the boleto by its key (bank and SeuNumero), then its installments.
    ''' </summary>
    Public Sub Consultar(ByVal banco As Short, ByVal seuNumero As Long)
        Dim repBoleto As New Repositorio.Boleto
        Dim repRecebAuto As New Repositorio.RecebAuto
        Try
            ' When no row matches, Carregar is skipped and the properties keep their current
            ' values.
            If repBoleto.LoadByPrimaryKey(banco, seuNumero) Then
                Me.Carregar(repBoleto.GetInfoData)
            End If
            ' Installments are loaded even when no boleto row matched. They are appended to
            ' ParcelasBoleto rather than replacing it, so calling Consultar twice on one object
            ' lists them twice.
            CarregarParcelasDoBoleto(banco, seuNumero)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Agrupado and StatusDaCarteira come from the first RecebAuto row for this bank and SeuNumero.
    ''' With no row, both keep their current values.
    ''' </summary>
    Private Sub CarregarParcelasDoBoleto(ByVal banco As Short, ByVal seuNumero As Long)
        Dim repRecebAuto As New Repositorio.RecebAuto
        Dim repRecebAutoConfirmado As New Repositorio.RecebAutoConfirmado
        Dim parcela As New ParcelaBoleto
        ' Both filters are set before Query.Load("AND"), so the loaded rows must match both the
        ' bank and the SeuNumero.
        repRecebAuto.Where.Banco_Rea.Value = banco
        repRecebAuto.Where.SeuNum_Rea.Value = seuNumero
        repRecebAuto.Query.Load("AND")
        ' EOF is True when no RecebAuto row matched. In that case the loop below also adds
        ' nothing.
        If Not repRecebAuto.DefaultView.EOF Then
            ' The value is converted to Integer and then implicitly to SimNao.
            Me.Agrupado = CType(repRecebAuto.Agrupado_Rea, Integer)
            Me.StatusDaCarteira = repRecebAuto.StatusCarteira_Rea
        End If

        repRecebAutoConfirmado.Where.Banco_Rea.Value = banco
        repRecebAutoConfirmado.Where.SeuNum_Rea.Value = seuNumero
        ' Confirmed rows are read in ascending NumBol_Rea order.
        repRecebAutoConfirmado.Query.AddOrderBy("NumBol_Rea", WhereParameter.Dir.ASC)
        repRecebAutoConfirmado.Query.Load("AND")


        ' The loop is driven by RecebAuto rows: one ParcelaBoleto per row. MoveNext is called on
        ' repRecebAuto only, and each new installment also gets repRecebAutoConfirmado's current
        ' row.
        While Not repRecebAuto.DefaultView.EOF
            ' A new instance is created for each row, so each list entry is a distinct object
            ' instead of one reference added many times.
            parcela = New ParcelaBoleto
            parcela.Carregar(repRecebAuto.GetInfoData, repRecebAutoConfirmado.GetInfoData)
            Me.ParcelasBoleto.Add(parcela)
            repRecebAuto.MoveNext()
        End While
    End Sub

End Class
End Namespace
