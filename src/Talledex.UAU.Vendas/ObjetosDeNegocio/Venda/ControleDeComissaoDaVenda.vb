' Holds one commission or bonus entry of a sale and moves it between three forms: XML through
' XmlSerializer attributes, a hand-built SQL INSERT into ControleComissao, and the
' ControleComissaoInfo row read through the ControleComissao data-access class. Carregar and
' Consultar fill the properties from a stored row, while RetornaInsert and Excluir write or remove
' it. EstaValida checks the property values against the sale and its parcels before they are
' saved. It records every failed rule as a line in the shared Inconsistencias list rather than
' stopping at the first, so callers read that list after it returns False. The *Specified
' properties and the NULL branches of RetornaInsert follow the same idea of an empty value: null
' or empty text, a missing date, or a number at or below zero.
Imports System.Text
Imports System.Xml.Serialization
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Validacoes
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Enumeradores
Imports System.Xml
Imports System.Xml.Schema

Namespace ObjetosDeNegocio.Venda

  ''' <summary>
  ''' The sale key (empresa, obra, número da venda) is not stored on the object, so every
  ''' persistence method takes it as parameters; the parameterless constructor lets XmlSerializer
  ''' create instances.
  ''' </summary>
  Public Class ControleDeComissaoDaVenda
    Implements IDisposable

#Region "IDisposable Support"

    ''' <summary>
    ''' Set once the managed cleanup has run, so repeated Dispose calls do nothing.
    ''' </summary>
    Private disposed As Boolean

    ''' <summary>
    ''' The class declares no finalizer, so SuppressFinalize here only follows the standard dispose
    ''' pattern.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The only cleanup is clearing the inconsistency list, so a caller still holding that list
    ''' from Inconsistencias sees it emptied; the flag is set only on the disposing path.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposed Then
        If disposing Then
          If _inconsistencias Is Nothing = False Then
            _inconsistencias.Clear()
          End If
          Me.disposed = True
        End If
      End If
    End Sub
#End Region

    ''' <summary>
    ''' Replaced, not cleared, on every EstaValida call, so a reference taken before validating
    ''' points to the old messages.
    ''' </summary>
    Private _inconsistencias As List(Of String)
    Public Sub New()
      disposed = False
      ' Created here so Inconsistencias is never Nothing before the first validation.
      _inconsistencias = New List(Of String)
    End Sub

    ''' <summary>
    ''' Returns the live list, not a copy, so anything a caller adds shows up in later reads until
    ''' the next EstaValida call replaces it.
    ''' </summary>
    Public ReadOnly Property Inconsistencias As List(Of String)
      Get
        Return _inconsistencias
      End Get
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this value and the next two out of the serialized commission.
    ''' </summary>
    <XmlIgnore>
    Public Property ParcelamentoAut As Int32


    <XmlIgnore>
    Public Property PorcentagemComissao As Decimal


    <XmlIgnore>
    Public Property PorcentagemTotal As Decimal

#Region "Propriedades"

    ''' <summary>
    ''' Unqualified form writes each element below without a namespace prefix; XmlSerializer also
    ''' looks for a public Boolean named after the property plus Specified, defined further down, to
    ''' decide whether to emit the element.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroComissao As Int32

    ''' <summary>
    ''' Nullable so an unresolved seller stays distinct from a real code; EstaValida reports a
    ''' missing value quoting CpfCnpjDaPessoa, and Excluir and Consultar read .Value, which throws
    ''' when it is empty.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CodigoPessoa As Nullable(Of Int32)

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CodigoDoCargo As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property CpfCnpjDaPessoa As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorDaComissao As Decimal

    ''' <summary>
    ''' DataType date serializes only the calendar date, dropping any time of day.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataPagamento As Nullable(Of DateTime)

    ''' <summary>
    ''' EstaValida checks it against the payment type and forbids combining it with StatusEscritura
    ''' or the parcel reference.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property PorcentagemVenda As Decimal

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property StatusComissao As StatusComissao

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property GerarProcessoDePagamento As SimNao

    ''' <summary>
    ''' Stored in column PgtoDireto_ctrc and read back from it in Carregar; Direto together with
    ''' TipoDeLancamento Comissao is the only combination where EstaValida accepts acréscimo and
    ''' desconto.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TipoDePagamento As TipoDePagamentoDaComissao

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataLiberacaoDaComissao As Nullable(Of DateTime)

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property UsuarioRealizouPagamento As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property UsuarioCancelouComissao As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataCancelamentoDaComissao As Nullable(Of DateTime)

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ObservacoesCancelamento As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataAcrescimoDaComissao As Nullable(Of DateTime)

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property UsuarioAcrescimo As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorAcrescimo As Decimal

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataDescontoDoComissao As Nullable(Of DateTime)

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property UsuarioDesconto As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ValorDesconto As Decimal

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TipoDeLancamento As TipoLancamentoDoControleDeComissao

    ''' <summary>
    ''' Zero means no receipt: RetornaInsert writes NULL for it and Carregar maps NULL back to zero.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroRecibo As Int32

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property UsuarioLiberacao As String

    ''' <summary>
    ''' Zero or negative counts as not set, both for EmpresaPagamentoSpecified and for the NULL
    ''' written by RetornaInsert; a positive value triggers the company and account checks in
    ''' EstaValida.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property EmpresaPagamento As Int16

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property BancoPagamento As Int16

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property ContaPagamento As String

    <XmlElement(Form:=XmlSchemaForm.Unqualified, DataType:="date")>
    Public Property DataPrevistaPagamento As Nullable(Of DateTime)

    ''' <summary>
    ''' NumeroParcela, NumeroParcelaGeral and TipoParcela form one parcel reference: EstaValida
    ''' requires all three once any is set and looks the triple up in the sale's parcel list.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroParcela As Int32

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property NumeroParcelaGeral As Int32

    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property TipoParcela As String

    ''' <summary>
    ''' Only positive values count as set; EstaValida rejects it when PorcentagemVenda or the parcel
    ''' reference is also set.
    ''' </summary>
    <XmlElement(Form:=XmlSchemaForm.Unqualified)>
    Public Property StatusEscritura As Int32


#End Region

#Region "XmlIgnore / Specified e Required"

    ''' <summary>
    ''' Each property in this region follows the XmlSerializer Specified convention: when it returns
    ''' False the matching element is left out, so empty text and missing dates never appear as
    ''' empty elements.
    ''' </summary>
    <XmlIgnore>
    Public ReadOnly Property UsuarioRealizouPagamentoSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.UsuarioRealizouPagamento)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property UsuarioLiberacaoSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.UsuarioLiberacao)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property UsuarioDescontoSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.UsuarioDesconto)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property UsuarioCancelouComissaoSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.UsuarioCancelouComissao)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property UsuarioAcrescimoSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.UsuarioAcrescimo)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property CpfCnpjDaPessoaSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.CpfCnpjDaPessoa)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property InconsistenciasSpecified As Boolean
      Get
        ' Always False, so under the Specified convention the Inconsistencias list is not written
        ' to XML.
        Return 1 = 0
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property DataPagamentoSpecified As Boolean
      Get
        Return Me.DataPagamento.HasValue
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property DataLiberacaoDaComissaoSpecified As Boolean
      Get
        Return Me.DataLiberacaoDaComissao.HasValue
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property DataCancelamentoDaComissaoSpecified As Boolean
      Get
        Return Me.DataCancelamentoDaComissao.HasValue
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property DataAcrescimoDaComissaoSpecified As Boolean
      Get
        Return Me.DataAcrescimoDaComissao.HasValue
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property DataDescontoDoComissaoSpecified As Boolean
      Get
        Return Me.DataDescontoDoComissao.HasValue
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property CodigoPessoaSpecified As Boolean
      Get
        ' True only for a positive code; Nothing, zero and negatives all count as absent. Example:
        ' 0 gives Not (False OrElse True), which is False.
        Return Not (Not CodigoPessoa.HasValue OrElse CodigoPessoa <= 0)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property CodigoDoCargoSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.CodigoDoCargo)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property EmpresaPagamentoSpecified As Boolean
      Get
        ' Same threshold RetornaInsert uses before writing NULL, so XML and SQL agree on when a
        ' company is given.
        Return EmpresaPagamento > 0
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property BancoPagamentoSpecified As Boolean
      Get
        Return BancoPagamento > 0
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property ContaPagamentoSpecified As Boolean
      Get
        Return Not String.IsNullOrEmpty(Me.ContaPagamento)
      End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property DataPrevistaPagamentoSpecified As Boolean
      Get
        Return DataPrevistaPagamento.HasValue
      End Get
    End Property
#End Region

#Region "Métodos"

    ''' <summary>
    ''' Builds, without running it, one INSERT into ControleComissao listing 38 columns; the VALUES
    ''' part must keep exactly the same order, one entry per column, because nothing else ties a
    ''' value to its column. The sale key comes from the parameters and everything else from this
    ''' object's properties.
    ''' </summary>
    Public Function RetornaInsert(Empresa As Int16, Obra As String, NumeroDaVenda As Integer) As StringBuilder
      Dim retorno As New StringBuilder()
      Try
        retorno.AppendLine("INSERT INTO ControleComissao ")
        retorno.AppendLine(" ( ")
        retorno.AppendLine(" Empresa_ctrc ")
        retorno.AppendLine(" , CodPes_ctrc ")
        retorno.AppendLine(" , Obra_ctrc ")
        retorno.AppendLine(" , NumVend_ctrc ")
        retorno.AppendLine(" , NumComissao_ctrc ")
        retorno.AppendLine(" , CodCargo_ctrc ")
        retorno.AppendLine(" , ValComissao_ctrc ")
        retorno.AppendLine(" , DataPgto_ctrc ")
        retorno.AppendLine(" , PorcentVenda_ctrc ")
        retorno.AppendLine(" , Status_ctrc ")
        retorno.AppendLine(" , GerarProcesso_ctrc ")
        retorno.AppendLine(" , NumProc_ctrc ")
        retorno.AppendLine(" , DataLiberacao_ctrc ")
        retorno.AppendLine(" , UsrPagou_ctrc ")
        retorno.AppendLine(" , UsrCancelou_ctrc ")
        retorno.AppendLine(" , DataCancelou_ctrc ")
        retorno.AppendLine(" , Obs_ctrc ")
        retorno.AppendLine(" , Anexos_ctrc ")
        retorno.AppendLine(" , EmpresaProc_ctrc ")
        retorno.AppendLine(" , ObraProc_ctrc ")
        retorno.AppendLine(" , DataAcrescimo_ctrc ")
        retorno.AppendLine(" , UsrAcrescimo_ctrc ")
        retorno.AppendLine(" , ValAcrescimo_ctrc ")
        retorno.AppendLine(" , DataDesconto_ctrc ")
        retorno.AppendLine(" , UsrDesconto_ctrc ")
        retorno.AppendLine(" , ValDesconto_ctrc ")
        retorno.AppendLine(" , PgtoDireto_ctrc ")
        retorno.AppendLine(" , TipoLanc_ctrc ")
        retorno.AppendLine(" , NumRecibo_ctrc ")
        retorno.AppendLine(" , UsrLiberacao_ctrc ")
        retorno.AppendLine(" , EmpresaBanco_ctrc ")
        retorno.AppendLine(" , NumeroBanco_ctrc ")
        retorno.AppendLine(" , ContaBanco_ctrc ")
        retorno.AppendLine(" , DataPrevPgto_ctrc ")
        retorno.AppendLine(" , NumParc_ctrc ")
        retorno.AppendLine(" , NumParcGer_ctc ")
        retorno.AppendLine(" , TipoPar_ctc ")
        retorno.AppendLine(" , StatusEscritura_ctc ")
        retorno.AppendLine(" ) ")
        retorno.AppendLine("VALUES ")
        retorno.AppendLine(" ( ")
        ' Numeric key values are written unquoted as they are.
        retorno.AppendFormat("    {0}  ", Empresa)
        retorno.AppendFormat(" ,  {0}  ", CodigoPessoa)
        ' Obra falls back to an empty string before quoting, and doubling single quotes keeps text
        ' inside the SQL literal: a'b becomes 'a''b'.
        retorno.AppendFormat(" , '{0}' ", If(Obra, String.Empty).Replace("'", "''"))
        retorno.AppendFormat(" ,  {0}  ", NumeroDaVenda)
        retorno.AppendFormat(" ,  {0}  ", NumeroComissao)
        ' Empty cargo becomes SQL NULL; AppendLine only adds a line break, which SQL ignores, so
        ' mixing it with AppendFormat does not change the statement.
        If String.IsNullOrEmpty(CodigoDoCargo) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", CodigoDoCargo.Replace("'", "''"))
        End If
        ' Decimal.ToString uses the current culture, so a comma separator is swapped for the point
        ' SQL expects: 1234,56 under a comma culture becomes 1234.56.
        retorno.AppendFormat(" , {0} ", Me.ValorDaComissao.ToString.Replace(",", "."))
        ' A missing date, or one equal to the "#12:00:00 AM#" literal, is written as NULL; any
        ' other date is quoted in month/day/year order with the time dropped.
        If DataPagamento Is Nothing OrElse DataPagamento = "#12:00:00 AM#" Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", DataPagamento.Value.ToString("MM/dd/yyyy"))
        End If
        retorno.AppendFormat(" , {0} ", PorcentagemVenda.ToString.Replace(",", "."))
        ' Concatenating an enum with an empty string turns it into its numeric value, which is
        ' what the column holds and what Carregar casts back.
        retorno.AppendFormat(" , {0} ", StatusComissao & "")
        retorno.AppendFormat(" , {0} ", GerarProcessoDePagamento & "")
        ' NumProc_ctrc is always inserted as NULL by this method.
        retorno.AppendLine(" , NULL")
        If DataLiberacaoDaComissao Is Nothing OrElse DataLiberacaoDaComissao = "#12:00:00 AM#" Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", DataLiberacaoDaComissao.Value.ToString("MM/dd/yyyy"))
        End If
        If String.IsNullOrEmpty(UsuarioRealizouPagamento) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", UsuarioRealizouPagamento.Replace("'", "''"))
        End If
        If String.IsNullOrEmpty(UsuarioCancelouComissao) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", UsuarioCancelouComissao.Replace("'", "''"))
        End If
        If DataCancelamentoDaComissao Is Nothing OrElse DataCancelamentoDaComissao = "#12:00:00 AM#" Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", DataCancelamentoDaComissao.Value.ToString("MM/dd/yyyy"))
        End If
        If String.IsNullOrEmpty(ObservacoesCancelamento) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", ObservacoesCancelamento.Replace("'", "''"))
        End If
        ' Anexos_ctrc, EmpresaProc_ctrc and ObraProc_ctrc are always inserted as NULL.
        retorno.AppendLine(" , NULL")
        retorno.AppendLine(" , NULL")
        retorno.AppendLine(" , NULL")
        If Me.DataAcrescimoDaComissao Is Nothing OrElse DataAcrescimoDaComissao = "#12:00:00 AM#" Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", DataAcrescimoDaComissao.Value.ToString("MM/dd/yyyy"))
        End If
        If String.IsNullOrEmpty(UsuarioAcrescimo) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", UsuarioAcrescimo.Replace("'", "''"))
        End If
        retorno.AppendFormat(" , {0} ", ValorAcrescimo.ToString.Replace(",", "."))
        If Me.DataDescontoDoComissao Is Nothing OrElse DataDescontoDoComissao = "#12:00:00 AM#" Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", DataDescontoDoComissao.Value.ToString("MM/dd/yyyy"))
        End If
        If String.IsNullOrEmpty(UsuarioDesconto) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", UsuarioDesconto.Replace("'", "''"))
        End If
        retorno.AppendFormat(" , {0} ", ValorDesconto.ToString.Replace(",", "."))
        ' PgtoDireto_ctrc receives the payment type and TipoLanc_ctrc the entry type, both as
        ' numbers.
        retorno.AppendFormat(" , {0} ", TipoDePagamento & "")
        retorno.AppendFormat(" , {0} ", TipoDeLancamento & "")
        ' Only exactly zero counts as no receipt; unlike the fields below, a negative number is
        ' written as given.
        If Me.NumeroRecibo = 0 Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , {0} ", Me.NumeroRecibo)
        End If
        If String.IsNullOrEmpty(UsuarioLiberacao) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", UsuarioLiberacao.Replace("'", "''"))
        End If
        ' From here on numeric fields use zero or below as the NULL rule, matching the *Specified
        ' properties.
        If EmpresaPagamento <= 0 Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , {0} ", EmpresaPagamento)
        End If
        If BancoPagamento <= 0 Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , {0} ", BancoPagamento)
        End If
        If String.IsNullOrEmpty(ContaPagamento) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", ContaPagamento.Replace("'", "''"))
        End If
        If DataPrevistaPagamento Is Nothing OrElse DataPrevistaPagamento = "#12:00:00 AM#" Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", DataPrevistaPagamento.Value.ToString("MM/dd/yyyy"))
        End If
        If NumeroParcela <= 0 Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , {0} ", NumeroParcela)
        End If
        If NumeroParcelaGeral <= 0 Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , {0} ", NumeroParcelaGeral)
        End If
        If String.IsNullOrEmpty(TipoParcela) Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , '{0}' ", TipoParcela.Replace("'", "''"))
        End If
        If StatusEscritura <= 0 Then
          retorno.AppendLine(" , NULL")
        Else
          retorno.AppendFormat(" , {0} ", StatusEscritura)
        End If
        ' Ending with a semicolon lets the caller append further statements to the same text.
        retorno.Append("); ")
      Catch ex As Exception
        ' A bare Throw rethrows the exception unchanged with its original stack trace; every
        ' method here uses the same pattern.
        Throw
      End Try
      Return retorno
    End Function

    ''' <summary>
    ''' Deletes the stored row found by seller, company, commission number, sale and obra;
    ''' CodigoPessoa must have a value or .Value throws before any database access, and when no row
    ''' matches nothing happens.
    ''' </summary>
    Public Sub Excluir(Empresa As Int16, Obra As String, NumeroDaVenda As Integer)
      Dim ctrcControleDaComissao As New ControleComissao
      Dim itfControleDaComissao As New ControleComissaoInfo
      Try
        ctrcControleDaComissao.LoadByPrimaryKey(Me.CodigoPessoa.Value, Empresa, NumeroComissao, NumeroDaVenda, Obra)
        If ctrcControleDaComissao.RowCount > 0 Then
          ' Delete takes the info object of the loaded row, so the row is read first; the instance
          ' created above is simply replaced.
          itfControleDaComissao = ctrcControleDaComissao.GetInfoData
          ctrcControleDaComissao.Delete(itfControleDaComissao)
        End If
      Catch ex As Exception
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Checks this commission against the sale and returns False if any rule fails; every rule
    ''' runs, so one call can add several messages. valorTotalComissaoDireta raises the ceiling for
    ''' the commission value, dataDaVenda is the earliest date accepted for release, payment and
    ''' cancellation, and listaParcelas is searched only when a full parcel reference is given.
    ''' </summary>
    Public Function EstaValida(valorTotalDaVenda As Decimal, dataDaVenda As DateTime, valorTotalComissaoDireta As Decimal, listaParcelas As List(Of Parcela)) As Boolean
      ' estaValida is the function's implicit return variable; it starts True and each failed rule
      ' only ever sets it False.
      estaValida = True
      Dim validacao As New ValidacoesDaVenda
      Dim validacaoGeral As New ValidacoesGerais
      Try
        ' A fresh list per call keeps messages from an earlier validation from carrying over.
        _inconsistencias = New List(Of String)
        If Not validacao.ValorMaiorQueZero(NumeroComissao) Then
          estaValida = False
          _inconsistencias.Add("    - O código da comissão não foi informado.")
        End If
        If Not validacao.StatusDaComissaoValido(StatusComissao) Then
          estaValida = False
          _inconsistencias.Add("    - O status da comissão é inválido.")
        End If
        If Not String.IsNullOrEmpty(CodigoDoCargo) Then
          If Not validacao.CargoDaComissaoValido(CodigoDoCargo) Then
            estaValida = False
            _inconsistencias.Add("    - O cargo do vendedor na comissão é inválido.")
          End If
        End If
        ' A missing code gets one of two messages: without CPF/CNPJ the document is reported
        ' missing, with it the message quotes the document so the unresolved seller can be found.
        If Not CodigoPessoa.HasValue Then
          estaValida = False
          If String.IsNullOrEmpty(CpfCnpjDaPessoa) Then
            _inconsistencias.Add("    - O CPF/CNPJ do vendedor na comissão não foi informado.")
          Else
            _inconsistencias.Add("    - O código do vendedor na comissão com CPF/CNPJ [" & CpfCnpjDaPessoa & "] não está cadastrado ou não foi informado.")
          End If
        End If
        If Not validacao.LancamentoDoControleDeComissaoValido(TipoDeLancamento) Then
          estaValida = False
          _inconsistencias.Add("    - Lançamento do controle de comissão inválido, definir se é 0-Comissão ou 1-Bonificação.")
        End If
        ' The range check runs for every value, including zero and negatives, which the next block
        ' reports separately.
        If Not validacaoGeral.EstaNoIntervaloDeValores(Me.ValorDaComissao) Then
          estaValida = False
          _inconsistencias.Add("    - Valor da comissão inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
        End If
        ' Decimal places and the sale ceiling are checked only for positive values; zero or
        ' negative gets a single message instead.
        If validacao.ValorMaiorQueZero(ValorDaComissao) = True Then
          ' In a single-line If, both statements after the colon belong to Then, so the flag and
          ' the message are set together only when the check fails.
          If validacaoGeral.ValidarQuantidadeDeCasasDecimais(ValorDaComissao, 2) = False Then _
            estaValida = False : _inconsistencias.Add("    - O valor da comissão deve ter apenas 2 casas decimais.")
          If validacao.ValorMaiorQueZero(valorTotalDaVenda) Then
            ' Example: a sale of 200000.00 with 10000.00 of direct commission gives a ceiling of
            ' 210000.00; a sale total of zero or less skips this comparison.
            Dim valorTotalDaVendaMaisComissaoDireta As Decimal = valorTotalDaVenda + valorTotalComissaoDireta
            If Not validacao.ValorComissaoValido(Me.ValorDaComissao, valorTotalDaVendaMaisComissaoDireta) Then
              estaValida = False
              _inconsistencias.Add("    - O valor da comissão não pode ser maior que o valor total da Venda.")
            End If
          End If
        Else
          estaValida = False
          _inconsistencias.Add("    - Valor da comissão está zerado ou negativo.")
        End If
        ' The message is picked by payment type: Indireto explains the 0 to 100 range, any other
        ' type is told the percentage must be zero.
        If Not validacao.PercentualDaVendaParaLiberacaoDaComissaoEstaValido(PorcentagemVenda, TipoDePagamento) Then
          estaValida = False
          If TipoDePagamento = TipoDePagamentoDaComissao.Indireto Then
            _inconsistencias.Add("    - Quando o processo de pagamento da comissão é Indireto, o percentual da venda para liberação da comissão deve estar entre 0 e 100. [Nº Comisão: " & NumeroComissao & "]")
          Else
            _inconsistencias.Add("    - Quando o processo de pagamento da comissão é Direto, o percentual da venda para liberação da comissão deve ser Zerado. [Nº Comisão: " & NumeroComissao & "]")
          End If
        End If
        If Not validacao.TipoProcessoPagamentoValido(TipoDePagamento) Then
          estaValida = False
          _inconsistencias.Add("    - O tipo de processo de pagamento de comissão é inválido.")
        End If
        If Not validacao.GeraProcessoPagamentoValido(GerarProcessoDePagamento, TipoDePagamento) Then
          estaValida = False
          _inconsistencias.Add("    - Quando o tipo de pagamento da comissão é direto, não pode gerar processo de pagamento.")
        End If
        ' Liberado is handled here, not in the Select below: it needs a release date and user, a
        ' release date not before the sale, and no cancellation or payment data.
        If StatusComissao = StatusComissao.Liberado Then
          ' Se é liberado
          ' -- Data de liberação e usuário de liberação preenchidos, Data de pagamento e usuário de pagamento não preenchidos e Datas maiores que a data da venda 
          If Not validacao.PreencheuData(DataLiberacaoDaComissao) Then
            estaValida = False
            _inconsistencias.Add("    - A data de liberação da comissão não foi informada.")
          Else
            ' DateInterval.Day asks for the comparison by calendar day, so the time part does not
            ' count.
            If Not validacao.DataReferenciaMaiorIgualQueParametro(dataDaVenda, DataLiberacaoDaComissao.Value, DateInterval.Day) Then
              estaValida = False
              _inconsistencias.Add("    - A data de liberação da comissão é menor que a data da venda.")
            End If
          End If
          If String.IsNullOrEmpty(UsuarioLiberacao) Then
            estaValida = False
            _inconsistencias.Add("    - O usuário de liberação da comissão não foi informado.")
          End If
          If validacao.PreencheuData(DataCancelamentoDaComissao) Then
            estaValida = False
            _inconsistencias.Add("    - A data de cancelamento da comissão não deve ser informada para comissões liberadas.")
          End If
          If Not String.IsNullOrEmpty(UsuarioCancelouComissao) Then
            estaValida = False
            _inconsistencias.Add("    - O usuário de cancelamento da comissão não deve ser informado para comissões liberadas.")
          End If
          If validacao.PreencheuData(DataPagamento) Then
            estaValida = False
            _inconsistencias.Add("    - A data de pagamento da comissão não deve ser informada para comissões liberadas.")
          End If
          If Not String.IsNullOrEmpty(UsuarioRealizouPagamento) Then
            estaValida = False
            _inconsistencias.Add("    - O usuário de pagamento da comissão não deve ser informado para comissões liberadas.")
          End If
        End If

        ' Pago needs the full release data plus payment date and user, none before the sale;
        ' Cancelado needs cancellation data and forbids payment data but does not look at release
        ' data; NaoLiberado forbids every process date and user. Other statuses, Liberado
        ' included, add nothing here.
        Select Case StatusComissao
          Case StatusComissao.Pago
            ' Se é pago
            ' -- Data de pagamento e usuário de pagamento preenchidos, Data de cancelamento e usuário de cancelamento não preenchidos e Datas maiores que a data da venda 
            If Not validacao.PreencheuData(DataPagamento) Then
              estaValida = False
              _inconsistencias.Add("    - A data de pagamento da comissão não foi informada.")
            Else
              If Not validacao.DataReferenciaMaiorIgualQueParametro(dataDaVenda, DataPagamento.Value, DateInterval.Day) Then
                estaValida = False
                _inconsistencias.Add("    - A data de pagamento da comissão não pode ser anterior à data da venda.")
              End If
            End If
            If String.IsNullOrEmpty(UsuarioRealizouPagamento) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de pagamento da comissão não foi informado.")
            End If
            If Not validacao.PreencheuData(DataLiberacaoDaComissao) Then
              estaValida = False
              _inconsistencias.Add("    - A data de liberação da comissão não foi informada.")
            Else
              If Not validacao.DataReferenciaMaiorIgualQueParametro(dataDaVenda, DataLiberacaoDaComissao.Value, DateInterval.Day) Then
                estaValida = False
                _inconsistencias.Add("    - A data de liberação da comissão informada é menor que a data da venda.")
              End If
            End If
            If String.IsNullOrEmpty(UsuarioLiberacao) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de liberação da comissão não foi informado.")
            End If
            If validacao.PreencheuData(DataCancelamentoDaComissao) Then
              estaValida = False
              _inconsistencias.Add("    - A data de cancelamento da comissão não deve ser informada para comissões pagas.")
            End If
            If Not String.IsNullOrEmpty(UsuarioCancelouComissao) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de cancelamento da comissão não deve ser informado para comissões pagas.")
            End If

          Case StatusComissao.Cancelado
            ' Se é cancelado
            ' -- Usuário e Data de cancelamento preenchidos, Data e usuário de pagamento não preenchidos e Datas maiores que a data da venda
            If Not validacao.PreencheuData(DataCancelamentoDaComissao) Then
              estaValida = False
              _inconsistencias.Add("    - A data de cancelamento da comissão não foi informada.")
            Else
              If Not validacao.DataReferenciaMaiorIgualQueParametro(dataDaVenda, DataCancelamentoDaComissao.Value, DateInterval.Day) Then
                estaValida = False
                _inconsistencias.Add("    - A data de cancelamento da comissão informada é menor que a data da venda.")
              End If
            End If
            If String.IsNullOrEmpty(UsuarioCancelouComissao) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de cancelamento da comissão não foi informado.")
            End If

            If validacao.PreencheuData(DataPagamento) Then
              estaValida = False
              _inconsistencias.Add("    - A data de pagamento da comissão não deve ser informada para comissões canceladas.")
            End If

            If Not String.IsNullOrEmpty(UsuarioRealizouPagamento) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de pagamento da comissão não deve ser informado para comissões canceladas.")
            End If

          Case StatusComissao.NaoLiberado
            ' -- Demais datas e usuários de processos, datas e usuários de pagamento e cancelamento não devem ser preenchidos  
            If validacao.PreencheuData(DataPagamento) Then
              estaValida = False
              _inconsistencias.Add("    - A data de pagamento da comissão não deve ser informada para comissões não liberadas.")
            End If
            If Not String.IsNullOrEmpty(UsuarioRealizouPagamento) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de pagamento da comissão não deve ser informado para comissões não liberadas.")
            End If
            If validacao.PreencheuData(DataCancelamentoDaComissao) Then
              estaValida = False
              _inconsistencias.Add("    - A data de cancelamento da comissão não deve ser informada para comissões não liberadas.")
            End If
            If Not String.IsNullOrEmpty(UsuarioCancelouComissao) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de cancelamento da comissão não deve ser informado para comissões não liberadas.")
            End If
            If validacao.PreencheuData(DataLiberacaoDaComissao) Then
              estaValida = False
              _inconsistencias.Add("    - A data de liberação da comissão não deve ser informada para comissões não liberadas.")
            End If
            If Not String.IsNullOrEmpty(UsuarioLiberacao) Then
              estaValida = False
              _inconsistencias.Add("    - O usuário de liberação da comissão não deve ser informado para comissões não liberadas.")
            End If

          Case Else

        End Select

        ' Dados bancários do vendedor preenchidos e validações
        If EmpresaPagamento > 0 Then
          ' Because of ElseIf the account is checked only when the company exists; with
          ' EmpresaPagamento at zero or below neither bank nor account is checked.
          If Not validacao.EmpresaExiste(EmpresaPagamento) Then
            estaValida = False
            _inconsistencias.Add("    - A empresa [" & EmpresaPagamento & "] informada para o pagamento da comissão não está cadastrada no sistema.")
          ElseIf Not validacao.ContaCorrenteExiste(EmpresaPagamento, BancoPagamento, ContaPagamento) Then
            estaValida = False
            _inconsistencias.Add("    - A conta corrente [" & ContaPagamento & "] informada para pagamento não está cadastrada no sistema para a empresa e banco informados para pagamento.")
          End If
        End If

        ' Validar se somente UM campo foi preenchido (Percentual da venda, Status da escritura ou Parcela)
        If Not PorcentagemVenda <= 0 And (Not StatusEscritura <= 0 Or Not String.IsNullOrEmpty(TipoParcela) Or Not NumeroParcela <= 0 Or Not NumeroParcelaGeral <= 0) Then
          estaValida = False
          _inconsistencias.Add("    - O campo da PorcentagemVenda foi preenchido. É possível informar apenas um dos campos: PorcentagemVenda, StatusEscritura ou TipoParcela ")
        End If
        ' The ElseIf below checks that the status exists only when StatusEscritura is the sole
        ' field set.
        If Not StatusEscritura <= 0 And (Not PorcentagemVenda <= 0 Or Not String.IsNullOrEmpty(TipoParcela) Or Not NumeroParcela <= 0 Or Not NumeroParcelaGeral <= 0) Then
          estaValida = False
          _inconsistencias.Add("    - O campo do StatusEscritura foi preenchido. É possível informar apenas um dos campos: PorcentagemVenda, StatusEscritura ou TipoParcela ")

        ElseIf Not StatusEscritura <= 0 Then
          If Not validacao.StatusDaEscrituraExiste(StatusEscritura) Then
            estaValida = False
            _inconsistencias.Add("- O status da escritura [" & StatusEscritura & "] é inválido pois não está cadastrado no sistema.")
          End If
        End If
        ' Setting any one of the three parcel fields brings in the requirement for all three.
        If Not String.IsNullOrEmpty(TipoParcela) Or Not NumeroParcela <= 0 Or Not NumeroParcelaGeral <= 0 Then
          ' The = binds before Not, so this reads Not (IsNullOrEmpty = False), which is True when
          ' TipoParcela is empty.
          If Not String.IsNullOrEmpty(TipoParcela) = False Then
            estaValida = False
            _inconsistencias.Add("    - O campo TipoParcela deve ser preenchido, pois foi informado: Número de parcela ou Número de parcela geral. ")
          End If
          If Not NumeroParcela >= 1 Then
            estaValida = False
            _inconsistencias.Add("    - O campo Número da parcela deve ser preenchido, pois foi informado: Tipo da parcela ou Número de parcela geral. ")
          End If
          If Not NumeroParcelaGeral >= 1 Then
            estaValida = False
            _inconsistencias.Add("    - O campo Número da parcela geral deve ser preenchido, pois foi informado: Número de parcela ou Tipo da parcela. ")
          End If
          ' Not (IsNullOrEmpty = True) means TipoParcela has text, so this runs only with all
          ' three set; only then is listaParcelas used, and it can be Nothing when no parcel
          ' reference is given.
          If Not String.IsNullOrEmpty(TipoParcela) = True And Not NumeroParcela <= 0 And Not NumeroParcelaGeral <= 0 Then
            ' A match needs the same type, number and overall number. Example: TipoParcela "P",
            ' NumeroParcela 2 and NumeroParcelaGeral 5 pass only if the list holds a parcel with
            ' exactly those three values.
            If listaParcelas.Where(Function(p) p.TipoParcela = TipoParcela And p.NumeroParcela = NumeroParcela And p.NumeroParcelaGeral = NumeroParcelaGeral).FirstOrDefault() Is Nothing = True Then
              estaValida = False
              _inconsistencias.Add("    - A parcela vinculada a comissão não existe, verifique os campos: Número de parcela, Número de parcela geral e Tipo da parcela. ")
            End If
          End If
        End If
        ' Acréscimo and desconto are allowed only on a direct commission entry; every other
        ' combination must keep them at zero or below.
        If Me.TipoDePagamento = TipoDePagamentoDaComissao.Direto And Me.TipoDeLancamento = TipoLancamentoDoControleDeComissao.Comissao Then

          If Not IsNumeric(ValorAcrescimo) Then
            estaValida = False
            _inconsistencias.Add("    - O Valor do Acréscimo deverá ser um valor numérico.")
          ElseIf Not IsNumeric(ValorDesconto) Then
            estaValida = False
            _inconsistencias.Add("    - O Valor do Desconto deverá ser um valor numérico.")
          End If

          ' ElseIf reports at most one negative: if both are negative, only the acréscimo message
          ' is added.
          If Me.ValorAcrescimo < 0 Then
            estaValida = False
            _inconsistencias.Add("    - O Valor do Acréscimo não poderá ser um valor negativo.")
          ElseIf Me.ValorDesconto < 0 Then
            estaValida = False
            _inconsistencias.Add("    - O Valor do Desconto não poderá ser um valor negativo.")
          End If

          ' Example: commission 1000.00 plus acréscimo 50.00 gives 1050.00, so a desconto of
          ' 1100.00 fails while 1050.00 passes.
          Dim ValorLiquidoDaComissaoDirta As Decimal = (Me.ValorDaComissao + Me.ValorAcrescimo)

          If ValorLiquidoDaComissaoDirta < Me.ValorDesconto Then
            estaValida = False
            _inconsistencias.Add("    - Valor da Comissão direta + Acréscimo não pode ser menor que o valor do desconto.")
          End If
        Else
          ' Only positive values are rejected on this branch; negatives add no message here.
          If Me.ValorAcrescimo > 0 Then
            estaValida = False
            _inconsistencias.Add("    - Apenas comissão direta pode receber acréscimo.")
          End If
          If Me.ValorDesconto > 0 Then
            estaValida = False
            _inconsistencias.Add("    - Apenas comissão direta pode receber desconto.")
          End If
        End If

        Return estaValida
      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Loads the stored row for this seller into the object; the commission number comes from the
    ''' parameter, not from NumeroComissao, and CodigoPessoa must already have a value. With no
    ''' matching row the properties stay as they were.
    ''' </summary>
    Public Sub Consultar(Empresa As Int16, Obra As String, NumeroDaVenda As Integer, numeroDaComissao As Int32)
      Dim ctrcControleDaComissao As New ControleComissao
      Try
        ctrcControleDaComissao.LoadByPrimaryKey(Me.CodigoPessoa.Value, Empresa, numeroDaComissao, NumeroDaVenda, Obra)
        If ctrcControleDaComissao.RowCount > 0 Then
          Me.Carregar(ctrcControleDaComissao.GetInfoData)
        End If
      Catch ex As Exception
        Throw
      End Try
    End Sub

    ''' <summary>
    ''' Copies a stored row into the properties, and a Nothing argument changes nothing. Columns
    ''' read without a null check are assigned directly, while nullable columns map to String.Empty,
    ''' 0 or Nothing, so values RetornaInsert wrote as NULL come back empty. Properties with no line
    ''' here, such as the payment bank data, the parcel reference and StatusEscritura, keep their
    ''' previous values.
    ''' </summary>
    Public Sub Carregar(dadosDaComissao As ControleComissaoInfo)
      Try
        If dadosDaComissao Is Nothing = False Then
          CodigoPessoa = dadosDaComissao.CodPes_ctrc
          ' CType on an enum converts the number without checking that it is a defined member.
          GerarProcessoDePagamento = CType(dadosDaComissao.GerarProcesso_ctrc, SimNao)
          NumeroComissao = dadosDaComissao.NumComissao_ctrc
          StatusComissao = CType(dadosDaComissao.Status_ctrc, StatusComissao)
          TipoDeLancamento = CType(dadosDaComissao.TipoLanc_ctrc, TipoLancamentoDoControleDeComissao)
          TipoDePagamento = CType(dadosDaComissao.PgtoDireto_ctrc, TipoDePagamentoDaComissao)

          ' Nullable text columns become String.Empty, so the *Specified properties and
          ' RetornaInsert treat them as absent.
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.CodCargo_ctrc) Then
            CodigoDoCargo = String.Empty
          Else
            CodigoDoCargo = dadosDaComissao.CodCargo_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.NumRecibo_ctrc) Then
            NumeroRecibo = 0
          Else
            NumeroRecibo = dadosDaComissao.NumRecibo_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.Obs_ctrc) Then
            ObservacoesCancelamento = String.Empty
          Else
            ObservacoesCancelamento = dadosDaComissao.Obs_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.PorcentVenda_ctrc) Then
            PorcentagemVenda = 0
          Else
            PorcentagemVenda = dadosDaComissao.PorcentVenda_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.DataAcrescimo_ctrc) Then
            DataAcrescimoDaComissao = Nothing
          Else
            DataAcrescimoDaComissao = dadosDaComissao.DataAcrescimo_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.DataCancelou_ctrc) Then
            DataCancelamentoDaComissao = Nothing
          Else
            DataCancelamentoDaComissao = dadosDaComissao.DataCancelou_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.DataDesconto_ctrc) Then
            DataDescontoDoComissao = Nothing
          Else
            DataDescontoDoComissao = dadosDaComissao.DataDesconto_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.DataLiberacao_ctrc) Then
            DataLiberacaoDaComissao = Nothing
          Else
            DataLiberacaoDaComissao = dadosDaComissao.DataLiberacao_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.DataPgto_ctrc) Then
            DataPagamento = Nothing
          Else
            DataPagamento = dadosDaComissao.DataPgto_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.UsrAcrescimo_ctrc) Then
            UsuarioAcrescimo = String.Empty
          Else
            UsuarioAcrescimo = dadosDaComissao.UsrAcrescimo_ctrc
          End If

          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.UsrCancelou_ctrc) Then
            UsuarioCancelouComissao = String.Empty
          Else
            UsuarioCancelouComissao = dadosDaComissao.UsrCancelou_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.UsrDesconto_ctrc) Then
            UsuarioDesconto = String.Empty
          Else
            UsuarioDesconto = dadosDaComissao.UsrDesconto_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.UsrLiberacao_ctrc) Then
            UsuarioLiberacao = String.Empty
          Else
            UsuarioLiberacao = dadosDaComissao.UsrLiberacao_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.UsrPagou_ctrc) Then
            UsuarioRealizouPagamento = String.Empty
          Else
            UsuarioRealizouPagamento = dadosDaComissao.UsrPagou_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.ValAcrescimo_ctrc) Then
            ValorAcrescimo = 0
          Else
            ValorAcrescimo = dadosDaComissao.ValAcrescimo_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.ValComissao_ctrc) Then
            ' A NULL commission value becomes 0, which EstaValida reports as zero or negative.
            ValorDaComissao = 0
          Else
            ValorDaComissao = dadosDaComissao.ValComissao_ctrc
          End If
          If dadosDaComissao.IsColumnNull(dadosDaComissao.ColumnNames.ValDesconto_ctrc) Then
            ValorDesconto = 0
          Else
            ValorDesconto = dadosDaComissao.ValDesconto_ctrc
          End If
        End If
      Catch ex As Exception
        Throw
      End Try
    End Sub


#End Region

  End Class

End Namespace
