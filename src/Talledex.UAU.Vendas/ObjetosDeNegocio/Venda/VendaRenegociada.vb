' Models a sale renegotiation that is exchanged as XML and checked against the database before it
' is applied. A caller sets the sale key (Empresa, Obra, Numero) and Usuario, then calls
' CarregarVendaRenegociada, which runs the blocking checks and fills clients, status and
' maintenance type from the stored sale. CarregarParcelasDaRenegociacao then reads the chosen
' instalments, either as stored or with adjusted values. After the new Parcelas are set,
' CarregarDadosParcelasGeradas fills a missing billing pattern and EstaValida runs every rule,
' comparing the new instalments with the originals. Every step appends readable messages to one
' shared list, Inconsistencias, and the load steps stop once that list holds anything.
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace ObjetosDeNegocio.Venda

''' <summary>
''' Root element VendaRenegociada with no namespace; the xsd-generated attributes drive
''' XmlSerializer, while the load and validation methods below work on the same instance after
''' deserialization.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1067.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True),
 System.Xml.Serialization.XmlRootAttribute("VendaRenegociada", Namespace:="", IsNullable:=False)>
Public Class VendaRenegociada
    Implements IDisposable

    ''' <summary>
    ''' Set only inside the managed branch of Dispose(Boolean), so the child objects are disposed at
    ''' most once.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Shared message list: the load checks, the parcel checks and EstaValida all append to it, and
    ''' the Pode* checks treat any entry already present as a reason to refuse, whichever method
    ''' added it.
    ''' </summary>
    Private _inconsistencias As List(Of String)
    Private _Empresa As Short
    Private _Obra As String
    Private _Numero As Int32
    Private _Desconto As Decimal
    Private _Usuario As String
    Private _DataDaVenda As Nullable(Of Date)
    Private _CobrarJurosAnual As Enumeradores.EnumeradoresVenda.SimNao
    Private _StatusVenda As Enumeradores.EnumeradoresVenda.StatusDaVenda
    Private _Acrescimo As Decimal
    ''' <summary>
    ''' Read by BuscarTipoDeManutencao: 1 picks the contract variants and any other value the parcel
    ''' variants, except in the default case, where only 0 picks the parcel variant.
    ''' </summary>
    Private _TipoRenegocicao As Byte
    ''' <summary>
    ''' Added to the expected overall total in ValidarValorTotalRenegociado and to the expected type
    ''' "1" total in ValidarValorTotalCustasRenegociado, so the new custas instalments must carry
    ''' it.
    ''' </summary>
    Private _ValorHonorario As Decimal
    ''' <summary>
    ''' Only appears in the text of the total-mismatch message; the recalculation itself takes its
    ''' date from the dataCalculo argument of CarregarParcelasDaRenegociacao.
    ''' </summary>
    Private _DataCalculo As Date
    ''' <summary>
    ''' When True, EstaValida checks every entry of ItensDaVenda against the stock of
    ''' personalizations.
    ''' </summary>
    Private _EditarItens As Boolean
    Private _TipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda
    Private _DataDaManutencao As Nullable(Of Date)
    ''' <summary>
    ''' Sim makes CarregarParcelasDaRenegociacao return adjusted values; Nao and Nothing both return
    ''' the stored values.
    ''' </summary>
    Private _RenegociarValorReajustado As Nullable(Of Enumeradores.EnumeradoresVenda.SimNao)
    Private _TipoDeManutencao As Enumeradores.EnumeradoresVenda.TipoManutencao
    ''' <summary>
    ''' Written by ValidarValorDescontoRenegociado: True exactly when a positive discount was not
    ''' checked against the user's approval limit because of company configuration.
    ''' </summary>
    Private _TestarAlcadaNaAprovacao As Boolean
    ''' <summary>
    ''' Three states: True or False decide the boleto-pending maintenance type directly, while
    ''' Nothing leaves the choice to the wemissaoboletorenegweb company setting.
    ''' </summary>
    Private _PermiteEmitirBoleto As Nullable(Of Boolean)
    ''' <summary>
    ''' When True, CarregarVendaRenegociada loads the sale's stored index plans if none were
    ''' supplied, and the check that kept plans still cover the remaining instalments is skipped.
    ''' </summary>
    Private _RenegociaVendaAPI As Boolean
    Private _CodigoDesenvolvedor As String

    ''' <summary>
    ''' These child lists are the XML arrays; the constructor creates all but ItensDaVenda, so a
    ''' freshly built instance can be counted and summed without null checks.
    ''' </summary>
    Private _Clientes As List(Of ClienteDaVenda)
    Private _Parcelas As List(Of Parcela)
    Private _PlanosIndexadores As List(Of PlanoIndexadorDaVenda)
    Private _Comentarios As List(Of ComentarioDaVenda)
    Private _ItensDaVenda As List(Of ItemDaVenda)

    Private _VendasFinancImob As VendasFinancImob

#Region "IDisposable"
    ''' <summary>
    ''' Runs the managed cleanup and then tells the garbage collector that no finalizer needs to run
    ''' for this instance.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Standard dispose pattern: managed children are released only when called with disposing
    ''' True, and the disposed flag makes a second call a no-op.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        'Impedir que o dispose seja chamado mais de uma vez
        If Not Me.disposed Then
            If disposing Then
                ' Each child is disposed before its list is cleared, so the instance no longer
                ' references released objects.
                If Not Clientes Is Nothing Then
                    For Each Cliente As ClienteDaVenda In Clientes
                        Cliente.Dispose()
                    Next
                    Clientes.Clear()
                End If

                If Not Parcelas Is Nothing Then
                    For Each parcelaDaVenda As Parcela In Parcelas
                        parcelaDaVenda.Dispose()
                    Next
                    Parcelas.Clear()
                End If

                If Not PlanosIndexadores Is Nothing Then
                    For Each PlanoIndexador As PlanoIndexadorDaVenda In PlanosIndexadores
                        PlanoIndexador.Dispose()
                    Next
                    PlanosIndexadores.Clear()
                End If

                If Not Comentarios Is Nothing Then
                    For Each Comentario As ComentarioDaVenda In Comentarios
                        Comentario.Dispose()
                    Next
                    Comentarios.Clear()
                End If

                ' Messages hold no resources, so the list is only emptied.
                If Not _inconsistencias Is Nothing Then
                    _inconsistencias.Clear()
                End If
                Me.disposed = True
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' XmlSerializer adds deserialized items to the lists it gets from the getters, so creating
    ''' them here makes XML input land in these instances.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.VendasFinancImob = New VendasFinancImob
        Clientes = New List(Of ClienteDaVenda)
        Parcelas = New List(Of Parcela)
        PlanosIndexadores = New List(Of PlanoIndexadorDaVenda)
        Comentarios = New List(Of ComentarioDaVenda)
        _inconsistencias = New List(Of String)
        Me.VendasFinancImob = New VendasFinancImob()
    End Sub

    ''' <summary>
    ''' Returns the current list object; EstaValida swaps in a new list, so a reference taken before
    ''' that call keeps the old messages.
    ''' </summary>
    Public ReadOnly Property Inconsistencias As List(Of String)
        Get
            Return _inconsistencias
        End Get
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Empresa() As Short
        Get
            Return Me._Empresa
        End Get
        Set(ByVal value As Short)
            Me._Empresa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Obra() As String
        Get
            Return Me._Obra
        End Get
        Set(ByVal value As String)
            Me._Obra = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Numero() As Int32
        Get
            Return Me._Numero
        End Get
        Set(ByVal value As Int32)
            Me._Numero = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Desconto() As Decimal
        Get
            Return Me._Desconto
        End Get
        Set(ByVal value As Decimal)
            Me._Desconto = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Usuario() As String
        Get
            Return Me._Usuario
        End Get
        Set(ByVal value As String)
            Me._Usuario = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "date" writes and reads only the calendar date (xs:date), so any time part is
    ''' dropped on the way through XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
    Public Property DataDaVenda() As Nullable(Of Date)
        Get
            Return Me._DataDaVenda
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataDaVenda = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property CobrarJurosAnual() As Enumeradores.EnumeradoresVenda.SimNao
        Get
            Return Me._CobrarJurosAnual
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.SimNao)
            Me._CobrarJurosAnual = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property StatusVenda() As Enumeradores.EnumeradoresVenda.StatusDaVenda
        Get
            Return Me._StatusVenda
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.StatusDaVenda)
            Me._StatusVenda = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property Acrescimo() As Decimal
        Get
            Return Me._Acrescimo
        End Get
        Set(ByVal value As Decimal)
            Me._Acrescimo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property TipoRenegocicao() As Byte
        Get
            Return Me._TipoRenegocicao
        End Get
        Set(ByVal value As Byte)
            Me._TipoRenegocicao = value
        End Set
    End Property

    ''' <summary>
    ''' Sum of ValorPrincipal over the new instalments; being read-only, it is left out of the XML
    ''' and is always recomputed from Parcelas.
    ''' </summary>
    Public ReadOnly Property ValorTotaRenegociado As Decimal
        Get
            Return Parcelas.Sum(Function(p) p.ValorPrincipal)
        End Get
    End Property

    ''' <summary>
    ''' No XML attribute, but XmlSerializer still writes public read/write properties, under the
    ''' property name.
    ''' </summary>
    Public Property ValorHonorario As Decimal
        Get
            Return Me._ValorHonorario
        End Get
        Set(ByVal value As Decimal)
            Me._ValorHonorario = value
        End Set
    End Property

    Public Property DataCalculo As Date
        Get
            Return Me._DataCalculo
        End Get
        Set(ByVal value As Date)
            Me._DataCalculo = value
        End Set
    End Property

    Public Property EditarItens As Boolean
        Get
            Return Me._EditarItens
        End Get
        Set(ByVal value As Boolean)
            Me._EditarItens = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property TipoDeVenda() As Enumeradores.EnumeradoresVenda.TipoDeVenda
        Get
            Return Me._TipoDeVenda
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.TipoDeVenda)
            Me._TipoDeVenda = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")> _
    Public Property DataDaManutencao() As Nullable(Of Date)
        Get
            Return Me._DataDaManutencao
        End Get
        Set(ByVal value As Nullable(Of Date))
            Me._DataDaManutencao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property RenegociarValorReajustado() As Nullable(Of Enumeradores.EnumeradoresVenda.SimNao)
        Get
            Return Me._RenegociarValorReajustado
        End Get
        Set(ByVal value As Nullable(Of Enumeradores.EnumeradoresVenda.SimNao))
            Me._RenegociarValorReajustado = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property TipoDeManutencao As Enumeradores.EnumeradoresVenda.TipoManutencao
        Get
            Return _TipoDeManutencao
        End Get
        Set(ByVal value As Enumeradores.EnumeradoresVenda.TipoManutencao)
            _TipoDeManutencao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property TestarAlcadaNaAprovacao As Boolean
        Get
            Return _TestarAlcadaNaAprovacao
        End Get
        Set(value As Boolean)
            _TestarAlcadaNaAprovacao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property PermiteEmitirBoleto As Nullable(Of Boolean)
        Get
            Return _PermiteEmitirBoleto
        End Get
        Set(value As Nullable(Of Boolean))
            _PermiteEmitirBoleto = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property RenegociaVendaAPI As Boolean
        Get
            Return _RenegociaVendaAPI
        End Get
        Set(value As Boolean)
            _RenegociaVendaAPI = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property CodigoDesenvolvedor As String
        Get
            Return _CodigoDesenvolvedor
        End Get
        Set(value As String)
            _CodigoDesenvolvedor = value
        End Set
    End Property

    ''' <summary>
    ''' Serialized as a Clientes wrapper element holding one Cliente element per entry; null entries
    ''' are not allowed.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
     System.Xml.Serialization.XmlArrayItemAttribute("Cliente", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)> _
    Public Property Clientes() As List(Of ClienteDaVenda)
        Get
            Return Me._Clientes
        End Get
        Set(ByVal value As List(Of ClienteDaVenda))
            Me._Clientes = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
     System.Xml.Serialization.XmlArrayItemAttribute("Parcela", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)> _
    Public Property Parcelas() As List(Of Parcela)
        Get
            Return Me._Parcelas
        End Get
        Set(ByVal value As List(Of Parcela))
            Me._Parcelas = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
     System.Xml.Serialization.XmlArrayItemAttribute("PlanoIndexador", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)> _
    Public Property PlanosIndexadores() As List(Of PlanoIndexadorDaVenda)
        Get
            Return Me._PlanosIndexadores
        End Get
        Set(ByVal value As List(Of PlanoIndexadorDaVenda))
            Me._PlanosIndexadores = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),
     System.Xml.Serialization.XmlArrayItemAttribute("Comentario", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)> _
    Public Property Comentarios() As List(Of ComentarioDaVenda)
        Get
            Return Me._Comentarios
        End Get
        Set(ByVal value As List(Of ComentarioDaVenda))
            Me._Comentarios = value
        End Set
    End Property

    ''' <summary>
    ''' Not created by the constructor, so it stays Nothing until assigned; a caller that sets
    ''' EditarItens must assign it first, because EstaValida enumerates it.
    ''' </summary>
    Public Property ItensDaVenda() As List(Of ItemDaVenda)
        Get
            Return Me._ItensDaVenda
        End Get
        Set(ByVal value As List(Of ItemDaVenda))
            Me._ItensDaVenda = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property VendasFinancImob() As VendasFinancImob
        Get
            Return Me._VendasFinancImob
        End Get
        Set(ByVal value As VendasFinancImob)
            Me._VendasFinancImob = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer reads a NameSpecified member to decide whether to write Name; Inconsistencias
    ''' itself is read-only, and this member returns False in every case.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property InconsistenciasSpecified As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Leaves out the Comentarios element when the list is empty, and the same pattern applies to
    ''' the two members below.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property ComentariosSpecified As Boolean
        Get
            Return Me.Comentarios.Count > 0
        End Get
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property PlanosIndexadoresSpecified As Boolean
        Get
            Return Me.PlanosIndexadores.Count > 0
        End Get
    End Property
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property ParcelasSpecified As Boolean
        Get
            Return Me.Parcelas.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Counts clients whose EmitirBoleto is Sim; the Select is an identity projection and does not
    ''' change the count.
    ''' </summary>
    Public Function QuantidadeClientesParaEmitirBoleto() As Integer
        Return Clientes.Where(Function(Cliente) Cliente.EmitirBoleto = Enumeradores.EnumeradoresVenda.SimNao.Sim).Select(Function(Cliente) Cliente).Count
    End Function

    Public Function QuantidadeClientesTitulares() As Integer
        Return Clientes.Where(Function(Cliente) Cliente.TipoDeCliente = Enumeradores.EnumeradoresVenda.TipoDeCliente.Titular).Select(Function(Cliente) Cliente).Count
    End Function

    ''' <summary>
    ''' Principal is compared with the number 1, the same marker that CarregarClientesDaVenda
    ''' writes.
    ''' </summary>
    Public Function QuantidadeClientesPrincipal() As Integer
        Return Clientes.Where(Function(Cliente) Cliente.Principal = 1).Select(Function(Cliente) Cliente).Count
    End Function

    Public Function ClientesTitulares() As List(Of ClienteDaVenda)
        Return Clientes.Where(Function(Cliente) Cliente.TipoDeCliente = Enumeradores.EnumeradoresVenda.TipoDeCliente.Titular).Select(Function(Cliente) Cliente).ToList
    End Function

    ''' <summary>
    ''' Returns the CodigoCliente of the first client marked principal, or 0 when none is marked;
    ''' ValidarRestricaoPessoas and two messages build their text from this value.
    ''' </summary>
    Public Function ClientePrincipal() As Integer
        Dim codigosClientePrincipal As Object = Clientes.Where(Function(cliente) cliente.Principal = 1).Select(Function(cliente) cliente.CodigoCliente).ToList()

        If codigosClientePrincipal.Count <= 0 Then
            Return 0
        Else
            Return CInt(codigosClientePrincipal(0))
        End If
    End Function

    ''' <summary>
    ''' Appends the sale's stored index plans to PlanosIndexadores. Nothing removes earlier entries,
    ''' so the only caller runs it when the list is empty.
    ''' </summary>
    Private Sub CarregarPlanosIndexadoresDaVenda(codigoEmpresa As Short, codigoObra As String, numeroVenda As Integer)
        Try
            Dim planoIndexadorRecordset As New Repositorio.PlanoIndexador
            Dim consulta As New System.Text.StringBuilder

            With consulta
                .AppendLine("SELECT Data_pidx AS Data, IdxReaj_pidx AS IndiceReajuste, GrupoIdx_pidx AS Grupo")
                .AppendLine("FROM PlanoIndexador")
                .AppendLine(String.Format("WHERE Empresa_pidx  = {0}", codigoEmpresa))
                ' Empresa and numero are numeric and go into the SQL text as they are; the obra
                ' text is quoted with embedded apostrophes doubled, and Nothing becomes an empty
                ' string.
                .AppendLine(String.Format("   AND ObraVen_pidx = '{0}'", If(codigoObra, String.Empty).Replace("'", "''")))
                .AppendLine(String.Format("   AND NumVen_pidx  = {0}", numeroVenda))
            End With


            planoIndexadorRecordset.LoadFromSqlRepository(consulta.ToString)

            ' An EOF result leaves the list unchanged, so an empty list afterwards means the sale
            ' has no plans.
            If Not planoIndexadorRecordset.DefaultView.EOF Then
                PlanosIndexadores.AddRange(planoIndexadorRecordset.FillList(Of PlanoIndexadorDaVenda)(planoIndexadorRecordset.GetDataTable))
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills Clientes from VendaClientes and, when that table has no rows for the sale, from
    ''' VendaRecClientes, then marks as principal the client whose code matches
    ''' codigoClientePrincipal.
    ''' </summary>
    Private Sub CarregarClientesDaVenda(codigoEmpresa As Short, codigoObra As String, numeroVenda As Integer, codigoClientePrincipal As Integer)
        Try
            Dim clientesDaVendaRecordset As New Repositorio.VendaClientes
            Dim consulta As New System.Text.StringBuilder

            With consulta
                .AppendLine("SELECT Cliente_CVen AS CodigoCliente, Tipo_Cven, ISNULL(PorcTitular_Cven, 0) AS PercentualDoTitular, EmiteBoleto_CVen")
                .AppendLine("FROM VendaClientes")
                .AppendLine(String.Format("WHERE Empresa_cven = {0}", codigoEmpresa))
                .AppendLine(String.Format("   AND Obra_CVen   = '{0}'", If(codigoObra, String.Empty).Replace("'", "''")))
                .AppendLine(String.Format("   AND Num_CVen    = {0}", numeroVenda))
            End With

            clientesDaVendaRecordset.LoadFromSqlRepository(consulta.ToString)

            ' Rows go into the list that the constructor created; entries added earlier would stay
            ' alongside them.
            If clientesDaVendaRecordset.RowCount > 0 Then
                Clientes.AddRange(clientesDaVendaRecordset.FillList(Of ClienteDaVenda)(clientesDaVendaRecordset.GetDataTable))

                ' If no loaded client has the given code, no client is marked principal, and
                ' QuantidadeClientesPrincipal and ClientePrincipal then see 0.
                If Clientes.Any(Function(c) c.CodigoCliente = codigoClientePrincipal) Then
                    Clientes.FirstOrDefault(Function(c) c.CodigoCliente = codigoClientePrincipal).Principal = 1
                End If

            Else
                ' The fallback reuses the StringBuilder after Clear, so the second query starts
                ' from empty text and not from the first query.
                clientesDaVendaRecordset = Nothing

                consulta.Clear()

                consulta.AppendLine("SELECT Cliente_Vrc AS CodigoCliente, Tipo_Vrc, ISNULL(PorcTitular_Vrc, 0) AS PercentualDoTitular, EmiteBoleto_Vrc")
                consulta.AppendLine("FROM VendaRecClientes")
                consulta.AppendLine(String.Format("WHERE Empresa_vrc = {0}", codigoEmpresa))
                consulta.AppendLine(String.Format("   AND Obra_Vrc = '{0}'", If(codigoObra, String.Empty).Replace("'", "''")))
                consulta.AppendLine(String.Format("   AND Num_Vrc = {0}", numeroVenda))

                Using clientesDaVendaRecRecordset As New Repositorio.VendaRecClientes
                    clientesDaVendaRecRecordset.LoadFromSqlRepository(consulta.ToString)

                    If clientesDaVendaRecRecordset.RowCount > 0 Then
                        Clientes.AddRange(clientesDaVendaRecRecordset.FillList(Of ClienteDaVenda)(clientesDaVendaRecRecordset.GetDataTable))

                        If Clientes.Any(Function(c) c.CodigoCliente = codigoClientePrincipal) Then
                            Clientes.FirstOrDefault(Function(c) c.CodigoCliente = codigoClientePrincipal).Principal = 1
                        End If
                    End If

                End Using

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CarregarComentariosDaVenda(codigoEmpresa As Short, codigoObra As String, numeroVenda As Integer)
        Dim comentarioRepositorio As New Repositorio.Comentario
        comentarioRepositorio.Where.Empresa_Com.Value = codigoEmpresa
        comentarioRepositorio.Where.NumDoc_Com.Value = "VENDAS " & numeroVenda & "-" & codigoObra
        comentarioRepositorio.Query.Load()

        If comentarioRepositorio.RowCount > 0 Then
            While Not comentarioRepositorio.DefaultView.EOF
                Dim ComentarioVenda As New ComentarioDaVenda
                ComentarioVenda.Carregar(comentarioRepositorio.GetInfoData)
                Comentarios.Add(ComentarioVenda)
                comentarioRepositorio.DefaultView.MoveNext()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Runs every rule even after one fails, so the caller receives the full list of problems in
    ''' Inconsistencias and a single False. parcelasOriginais are the instalments being replaced and
    ''' Parcelas the new ones. The dominio* lists and flags are passed through to
    ''' Parcela.EstaValida. Exceptions from the database or helper classes are rethrown to the
    ''' caller unchanged.
    ''' </summary>
    Public Function EstaValida(utilizaSegundaTaxaDeJuros As Boolean,
                               colecaoTipoCategoriaParcela As Dictionary(Of String, Nullable(Of Byte)),
                               dominioTipoDeCusta As List(Of Int32),
                               dominioFrequenciaDeVencimento As List(Of String),
                               dominioConfiguracoesBancaria As List(Of Int32),
                               dominioDeIndices As List(Of String),
                               dominioTipoParcelaSemDescontoImposto As List(Of String),
                               historicoContabilObrigatorio As Boolean,
                               dominioCap As List(Of String),
                               parcelasOriginais As List(Of Parcela),
                               dominioMeioRecebimento As List(Of Int32),
                               dominioClienteCobranca As List(Of Int32),
                               NumVenda As Int32) As Boolean
        Dim vendaValida As Boolean = True
        Dim validacoesVenda As New Vendas.Validacoes.ValidacoesDaVenda
        Dim validacoesGerais As New Vendas.Validacoes.ValidacoesGerais
        Dim resultExecucao As New Comp.ResultadoExecucao
        Dim inconsistenciasPlanoIndexador As New List(Of String)

        Try
            ' Starting from a new list drops any messages left by the load methods, so the result
            ' reflects only this run.
            _inconsistencias = New List(Of String)

            ' A missing obra gets its own message, and the length rule (5 characters) runs only
            ' for a non-empty obra; Usuario below follows the same pattern with 8.
            If String.IsNullOrEmpty(Obra) Then
                vendaValida = False
                _inconsistencias.Add("- A obra da venda não foi informada.")
            ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Obra, 5) Then
                vendaValida = False
                _inconsistencias.Add("- A obra da venda inválida, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            ' DataDaManutencao is passed as both date arguments of the fiscal-close check, and a
            ' failed result adds its own message, or an empty string when that message is Nothing.
            Using gerenciadorFechamento As Comp.GerFechamFiscal = New Comp.GerFechamFiscal
                resultExecucao = gerenciadorFechamento.FechouCaixaContabil(CDate(Me.DataDaManutencao), 1, CInt(Me.Empresa), CDate(Me.DataDaManutencao), 0)
            End Using

            If Not resultExecucao.Sucesso Then
                vendaValida = False
                _inconsistencias.Add(If(resultExecucao.Mensagem, ""))
            End If

            ' The range check and the sign check are independent, so a value can produce both
            ' messages.
            If Not validacoesGerais.EstaNoIntervaloDeValores(Me.Desconto) Then
                vendaValida = False
                _inconsistencias.Add("- O valor do desconto inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            If Not validacoesVenda.ValorMaiorOuIgualZero(Me.Desconto) Then
                vendaValida = False
                _inconsistencias.Add("- O valor do desconto não pode ser negativo.")
            End If

            If String.IsNullOrEmpty(Me.Usuario) Then
                vendaValida = False
                _inconsistencias.Add("- O usuário não foi informado.")
            ElseIf Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.Usuario, 8) Then
                vendaValida = False
                _inconsistencias.Add("- O usuário inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            If Not validacoesGerais.EstaNoIntervaloDeValores(Me.Acrescimo) Then
                vendaValida = False
                _inconsistencias.Add("- O valor do acréscimo inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
            End If

            If Not validacoesVenda.ValorMaiorOuIgualZero(Me.Acrescimo) Then
                vendaValida = False
                _inconsistencias.Add("- O valor do acréscimo não pode ser negativo.")
            End If

            ' The message names the allowed statuses 0 and 1 for sales that are not of the rental
            ' types.
            If validacoesVenda.VendaEstaComStatusEmAcerto(Me.StatusVenda, Me.TipoDeVenda) Then
                vendaValida = False
                _inconsistencias.Add("- A venda deve ter o status: 0 - Normal ou 1 - Cancelada, pois a mesma não é do tipo aluguel ou aluguel garantido.")
            End If

            ' Runs only when both dates are known; a missing DataDaVenda or DataDaManutencao skips
            ' this rule rather than failing it.
            If Me.DataDaManutencao.HasValue AndAlso Me.DataDaVenda.HasValue AndAlso validacoesVenda.DataDeCancelamentoEstaMenorQueDataDaVenda(Me.DataDaManutencao.Value, Me.DataDaVenda.Value, Me.StatusVenda) Then
                vendaValida = False
                _inconsistencias.Add("- A data de manutenção não pode ser menor que a data da venda.")
            End If

            ' The three group checks below are all-or-nothing rules: once one instalment fills the
            ' group field, every instalment must fill it.
            If Not validacoesVenda.ChaveDaParcelaEUnica(Me.Parcelas) Then
                vendaValida = False
                _inconsistencias.Add("- Existem parcelas duplicadas na venda.")
            End If

            If Not validacoesVenda.validaDataPrimeiraParcelaGrupoDeParcelas(Me.Parcelas) Then
                vendaValida = False
                _inconsistencias.Add("- Existe(m) parcela(s) com o campo [Data da Primeira parcela do grupo de parcelas] preenchido e o mesmo campo não está preenchido para demais parcelas. Quando o campo é preenchido para uma parcela, deve ser preenchido para todas as parcelas.")
            End If

            If Not validacoesVenda.validaTotalParcelasDoGrupo(Me.Parcelas) Then
                vendaValida = False
                _inconsistencias.Add("- Existe(m) parcela(s) com o campo [Total de Parcelas do Grupo] preenchido e o mesmo campo não está preenchido para demais parcelas. Quando o campo é preenchido para uma parcela, deve ser preenchido para todas as parcelas.")
            End If

            If Not validacoesVenda.ValidaTotalParcelasDoGrupoInformado(Me.Parcelas) Then
                vendaValida = False
                _inconsistencias.Add("- Existe(m) parcela(s) com o campo [Total de Parcelas do Grupo Informado] preenchido e o mesmo campo não está preenchido para demais parcelas. Quando o campo é preenchido para uma parcela, deve ser preenchido para todas as parcelas.")
            End If

            ' The message rebuilds the expected total from the same sums as the check, so the
            ' numbers shown match what was compared.
            If Not Me.ValidarValorTotalRenegociado(parcelasOriginais, Me.ValorHonorario) Then
                vendaValida = False
                _inconsistencias.Add(String.Format("- O valor renegociado ({0}) está diferente do valor das novas parcelas ({1}). Valor renegociado é igual a soma do valor reajustado das parcelas renegociadas ({2}) + acréscimo ({3}) - descontos ({4}). Data de cálculo utilizada {5}.",
                                                   Format(((parcelasOriginais.Sum(Function(p) p.TotalRecebimentosParcela)) + Me.Acrescimo) - Me.Desconto, "Standard"),
                                                   Format(Me.ValorTotaRenegociado, "Standard"),
                                                   Format(parcelasOriginais.Sum(Function(p) p.TotalRecebimentosParcela), "Standard"),
                                                   Format(Me.Acrescimo, "Standard"),
                                                   Format(Me.Desconto, "Standard"),
                                                   Format(Me.DataCalculo, "dd/MM/yyyy")))
            End If

            ' Type "1" instalments are custas, as the message says: new custas must equal the
            ' original custas plus the honorario.
            If Not Me.ValidarValorTotalCustasRenegociado(parcelasOriginais, ValorHonorario) Then
                vendaValida = False
                _inconsistencias.Add(String.Format("- O valor total das parcelas de custas renegociadas {0} deve ser igual à soma do valor das parcelas de custas selecionadas para renegociação {1}.", Format(Parcelas.Where(Function(p) p.TipoParcela = "1").Select(Function(x) x.ValorPrincipal).Sum(), "Standard"), Format(parcelasOriginais.Where(Function(p) p.TipoParcela = "1").Select(Function(x) x.TotalRecebimentosParcela).Sum(), "Standard")))
            End If

            If Not Me.ValidarValorTotalSeguroRenegociado(parcelasOriginais) Then
                vendaValida = False
                _inconsistencias.Add(String.Format("- O valor total das parcelas de seguro renegociadas {0} deve ser igual à soma do valor das parcelas de seguro selecionadas para renegociação {1}.", Format(Parcelas.Where(Function(p) p.TipoParcela = "0").Select(Function(x) x.ValorPrincipal).Sum(), "Standard"), Format(parcelasOriginais.Where(Function(p) p.TipoParcela = "0").Select(Function(x) x.TotalRecebimentosParcela).Sum(), "Standard")))
            End If

            ' Besides the Boolean, this call sets TestarAlcadaNaAprovacao, and on failure it has
            ' already added its own message before the one added here.
            If Not ValidarValorDescontoRenegociado(parcelasOriginais) Then
                vendaValida = False
                _inconsistencias.Add(String.Format("- O valor do desconto {0} excedeu o percentual de alçada definida na configuração do usuário [{1}] na [15 - % de desconto em parcelas de venda] para a empresa [{2}].", Format(Me.Desconto, "Standard"), Me.Usuario, Me.Empresa))
            End If

            ' ValidarRestricaoPessoas looks the restriction up by the principal client's code, so
            ' the person named in the message is the one that was checked.
            If Not ValidarRestricaoPessoas() Then
                vendaValida = False
                _inconsistencias.Add(String.Format("- A venda não pode ser renegociada, pois a pessoa {0} possui restrição 12 - Bloqueia renegociação de venda.", Me.ClientePrincipal))
            End If

            ' Reads the first new instalment, so an empty Parcelas list throws here;
            ' CarregarDadosParcelasGeradas is the step that fills a 0 value before this check.
            If Parcelas(0).PadraoCobranca < 1 Then
                vendaValida = False
                _inconsistencias.Add("- Padrão de cobrança não informado. Verificar documentação.")
            End If

            Dim existeRegraRenegociacao As Boolean
            Dim padraoCobranca As Byte = 0

            ' The existence of a renegotiation rule is read once; each original instalment already
            ' sent to the credit bureau then fails only when no such rule exists.
            Using integracaoSPC As New Comp.GerIntegracaoSPC
                existeRegraRenegociacao = integracaoSPC.ExisteRegraRenegociacao()

                For c As Integer = 0 To parcelasOriginais.Count - 1
                    If integracaoSPC.ExisteParcelaEnviadaSPC(Empresa, Obra, Numero, parcelasOriginais(c).NumeroParcela, parcelasOriginais(c).NumeroParcelaGeral, parcelasOriginais(c).TipoParcela, 0) AndAlso Not existeRegraRenegociacao Then
                        vendaValida = False
                        _inconsistencias.Add("- Parcela Inconsistente (Número: " & parcelasOriginais(c).NumeroParcela & " Número Geral: " & parcelasOriginais(c).NumeroParcelaGeral &
                                         " Tipo: " & parcelasOriginais(c).TipoParcela & "): está negativada ao SPC/Serasa e não possui regra de envio para baixa automática.")
                    End If
                Next
            End Using

            ' Each new instalment validates itself with the sale context; its own messages follow
            ' an unindented header that names the instalment, so the list reads as a tree.
            For Each parcelaNova As Parcela In Me.Parcelas
                If Not parcelaNova.EstaValida(Me.Empresa, Me.DataDaVenda, colecaoTipoCategoriaParcela, dominioTipoDeCusta, dominioFrequenciaDeVencimento, Me.PlanosIndexadores, dominioConfiguracoesBancaria, dominioDeIndices, dominioTipoParcelaSemDescontoImposto, Me.PossuiPlanoIndexador(), utilizaSegundaTaxaDeJuros, Me.CobrarJurosAnual, historicoContabilObrigatorio, dominioCap, Me.TipoDeVenda, Me.Obra, padraoCobranca, dominioMeioRecebimento, dominioClienteCobranca, NumVenda) Then
                    _inconsistencias.Add("- Parcela Inconsistente (Número: " & parcelaNova.NumeroParcela & " Número Geral: " & parcelaNova.NumeroParcelaGeral &
                                         " Tipo: " & parcelaNova.TipoParcela & "):")
                    _inconsistencias.AddRange(parcelaNova.Inconsistencias)
                    vendaValida = False
                ElseIf Not IsNothing(PlanosIndexadores) AndAlso PlanosIndexadores.Count > 0 AndAlso Me.PlanosIndexadores.Where(Function(plano) plano.Grupo = parcelaNova.GrupoPlanoIndexador).Count() = 0 Then
                    _inconsistencias.Add("- Parcela Inconsistente (Número: " & parcelaNova.NumeroParcela & " Número Geral: " & parcelaNova.NumeroParcelaGeral &
                                         " Tipo: " & parcelaNova.TipoParcela & "):")
                    _inconsistencias.Add(String.Format("{0}- O plano indexador da parcela {1} não existe nos planos indexadores vinculados à venda.", "    ", parcelaNova.GrupoPlanoIndexador))
                    vendaValida = False
                End If
            Next

            'valida itens da venda
            If EditarItens Then
                ' Each item is looked up by company, obra, sale, personalization and product
                ' before the availability rules run.
                For Each item As ItemDaVenda In ItensDaVenda
                    Dim itensVendaRepositorio As New Repositorio.ItensVenda
                    itensVendaRepositorio.Where.Empresa_itv.Value = Me.Empresa
                    itensVendaRepositorio.Where.Obra_Itv.Value = Me.Obra
                    itensVendaRepositorio.Where.NumVend_Itv.Value = Me.Numero
                    itensVendaRepositorio.Where.CodPerson_Itv.Value = item.CodigoPersonalizacao
                    itensVendaRepositorio.Where.Produto_Itv.Value = item.CodigoProduto
                    itensVendaRepositorio.Query.Load()
                    ' An empty result means the item is new to this sale; items already on the
                    ' sale skip the availability rules, since they would report the sale's own
                    ' unit as sold.
                    If itensVendaRepositorio.DefaultView.EOF Then
                        If Not validacoesVenda.PersonalizacaoEstaDisponivel(Me.Empresa, item.CodigoProduto, item.CodigoPersonalizacao, False) Then
                            vendaValida = False
                            _inconsistencias.Add("- Item Inconsistente (Código: " & item.CodigoProduto & " " & "Personalização: " & item.CodigoPersonalizacao & "):")
                            _inconsistencias.Add("    - A personalização informada já foi vendida.")
                        End If

                        If validacoesVenda.PersonalizacaoDacao(Me.Empresa, item.CodigoProduto, item.CodigoPersonalizacao) Then
                            vendaValida = False
                            _inconsistencias.Add("- Item Inconsistente (Código: " & item.CodigoProduto & " " & "Personalização: " & item.CodigoPersonalizacao & "):")
                            _inconsistencias.Add("    - A personalização informada está em Dação.")
                        End If

                        If Not validacoesVenda.PersonalizacaoPodeSerVendida(Me.Empresa, item.CodigoProduto, item.CodigoPersonalizacao) Then
                            vendaValida = False
                            _inconsistencias.Add("- Item Inconsistente (Código: " & item.CodigoProduto & " " & "Personalização: " & item.CodigoPersonalizacao & "):")
                            _inconsistencias.Add("    - A personalização informada já foi vendida.")
                        End If
                    End If
                Next
            End If

            ' Duplicated plan keys are checked here, apart from the per-plan rules in
            ' ValidarPlanoIndexadorDaRenegociacao.
            If validacoesVenda.ExistePlanoIndexadorRepetido(Me.PlanosIndexadores) Then
                vendaValida = False
                _inconsistencias.Add("- Existem planos indexadores duplicados na venda.")
            End If

            ' The helper replaces this list through ByRef, so only the messages from this call are
            ' appended.
            If Not ValidarPlanoIndexadorDaRenegociacao(dominioDeIndices, parcelasOriginais, inconsistenciasPlanoIndexador) Then
                vendaValida = False
                _inconsistencias.AddRange(inconsistenciasPlanoIndexador)
            End If

            ' True only if no rule above cleared the flag; Inconsistencias then holds nothing
            ' added in this run.
            Return vendaValida

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the sale's plans against the plans still used by instalments that are not being
    ''' renegotiated. Without plans, the sale is valid only when no remaining instalment uses one.
    ''' With plans, each plan must pass its own validation, and outside the API each plan still in
    ''' use must still be present in PlanosIndexadores.
    ''' </summary>
    Private Function ValidarPlanoIndexadorDaRenegociacao(dominioDeIndices As List(Of String), parcelasOriginais As List(Of Parcela), ByRef inconsistenciasInterno As List(Of String)) As Boolean
        Try
            Dim planosUtilizadosNaVenda As List(Of Repositorio.PlanoIndexadorInfo) = BuscarPlanosUtilizadosNaVenda(parcelasOriginais)
            ' Replaces the caller's list object through ByRef, so the caller never sees entries
            ' from an earlier call.
            inconsistenciasInterno = New List(Of String)
            Dim planoIndexadorEstaValido As Boolean = True


            ' Example: if the new sale has no plans but a remaining instalment uses group 2, the
            ' query returns that plan and this branch yields False.
            If Not PossuiPlanoIndexador() Then
                planoIndexadorEstaValido = planosUtilizadosNaVenda.Count = 0
            Else
                For Each planoIndexadorDaVenda As PlanoIndexadorDaVenda In Me.PlanosIndexadores
                    If Not planoIndexadorDaVenda.EstaValido(dominioDeIndices) Then
                        planoIndexadorEstaValido = False
                        inconsistenciasInterno.Add("- Plano indexador inconsistente (Grupo: " & planoIndexadorDaVenda.Grupo & " Índice: " & planoIndexadorDaVenda.IndiceReajuste & "):")
                        inconsistenciasInterno.AddRange(planoIndexadorDaVenda.Inconsistencias)
                    End If
                Next

                ' A plan is matched by Grupo alone, so a plan kept with the same group but a
                ' different index still counts as present.
                If Not RenegociaVendaAPI Then 'Na API, não há esta validação 
                    For Each planoIndexadorParcela As Repositorio.PlanoIndexadorInfo In planosUtilizadosNaVenda
                        If Me.PlanosIndexadores.Where(Function(p) p.Grupo = planoIndexadorParcela.GrupoIdx_pidx).Count = 0 Then
                            planoIndexadorEstaValido = False
                            inconsistenciasInterno.Add("- Plano indexador (Grupo: " & planoIndexadorParcela.GrupoIdx_pidx & " Índice: " & planoIndexadorParcela.IdxReaj_pidx & ") não pode ser excluido, pois está vinculado em parcelas que não foram renegociadas.")
                        End If
                    Next
                End If
            End If


            Return planoIndexadorEstaValido
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct PlanoIndexador rows linked, through company, obra, sale and group, to
    ''' this sale's open (ContasReceber) or received (Recebidas) instalments that are not among
    ''' parcelasOriginais.
    ''' </summary>
    Private Function BuscarPlanosUtilizadosNaVenda(parcelasOriginais As List(Of Parcela)) As List(Of Repositorio.PlanoIndexadorInfo)
        Try
            Dim planoIndexadorRepositorio As New Repositorio.PlanoIndexador
            ' UNION takes its column names from the first SELECT, which is why the combined set
            ' can be aliased ContasReceber and filtered with the _prc names.
            planoIndexadorRepositorio.LoadFromSqlRepository(String.Format(" SELECT DISTINCT PlanoIndexador.* 
                                                     FROM (
	                                                      SELECT Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc, GrupoIdx_Prc 
	                                                      FROM ContasReceber
	                                                      UNION
	                                                      SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec, GrupoIdx_Rec 
	                                                      FROM Recebidas
                                                     ) AS ContasReceber
                                                     INNER JOIN PlanoIndexador
                                                        ON  ContasReceber.Empresa_prc  = PlanoIndexador.Empresa_pidx
                                                        AND ContasReceber.Obra_Prc     = PlanoIndexador.ObraVen_pidx
                                                        AND ContasReceber.NumVend_prc  = PlanoIndexador.NumVen_pidx
                                                        AND ContasReceber.GrupoIdx_Prc = PlanoIndexador.GrupoIdx_pidx
                                                     WHERE  {0} ",
                                                   MontarFiltroParcelasRestaramNaVenda(parcelasOriginais)))
            Return planoIndexadorRepositorio.FillList(Of Repositorio.PlanoIndexadorInfo)(planoIndexadorRepositorio.GetDataTable)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a WHERE clause that keeps this sale's instalments and drops every original. Example:
    ''' originals (1,1,'P') and (2,3,'P') give NOT (1=0 OR (NumParc 1 AND NumParcGer 1 AND Tipo 'P')
    ''' OR (NumParc 2 AND NumParcGer 3 AND Tipo 'P')).
    ''' </summary>
    Private Function MontarFiltroParcelasRestaramNaVenda(parcelasOriginais As List(Of Parcela)) As String
        Try
            If parcelasOriginais.Count <= 0 Then
                Return String.Empty
            End If
            Dim stringBuilder As New System.Text.StringBuilder
            ' The leading 1=0 is always false, so every instalment can be appended with the same "
            ' OR (...)" text and the clause stays valid with one or many entries.
            stringBuilder.Append(String.Format("    ContasReceber.Empresa_prc = {0} 
                                        AND ContasReceber.Obra_prc    ='{1}' 
                                        AND ContasReceber.NumVend_prc = {2} 
                                        AND NOT ( 1=0 ", Me.Empresa, If(Me.Obra, String.Empty).Replace("'", "''"), Me.Numero))
            For Each parcelaOriginal As Parcela In parcelasOriginais
                stringBuilder.Append(String.Format(" OR (ContasReceber.NumParc_prc = {0} " &
                                                   " AND ContasReceber.NumParcGer_prc = {1}" &
                                                   " AND ContasReceber.Tipo_prc = '{2}') ", parcelaOriginal.NumeroParcela, parcelaOriginal.NumeroParcelaGeral, If(parcelaOriginal.TipoParcela, String.Empty).Replace("'", "''")))
            Next
            ' Closes the NOT group opened above; the parentheses must stay balanced with the
            ' opening text.
            stringBuilder.Append(" ) ")
            Return stringBuilder.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ValideDadosListaDeClientes(tipoVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
        Dim estaValido As Boolean = True
        Dim validacoesVenda As New Vendas.Validacoes.ValidacoesDaVenda
        Try

            If QuantidadeClientesParaEmitirBoleto() <= 0 Then
                estaValido = False
                _inconsistencias.Add("- É necessário informar pelo menos um cliente para emissão de boleto.")
            ElseIf QuantidadeClientesParaEmitirBoleto() > 1 Then
                estaValido = False
                _inconsistencias.Add("- Apenas um cliente deve ser escolhido para emissão de boleto.")
            End If

            If QuantidadeClientesTitulares() <= 0 Then
                estaValido = False
                _inconsistencias.Add("- Deve ser definido um cliente como titular da venda.")
            End If

            If QuantidadeClientesPrincipal() > 1 Then
                estaValido = False
                _inconsistencias.Add("- Apenas um cliente deve ser definido como principal.")
            End If

            If QuantidadeClientesPrincipal() < 1 Then
                estaValido = False
                _inconsistencias.Add("- Deve ser definido um cliente titular da venda como principal. Para isso, o cliente da venda deve estar na lista de clientes da venda.")
            End If

            If Not validacoesVenda.PercentualTotalClientesDaVendaEstaValido(ClientesTitulares) Then
                If tipoVenda.Equals(Enumeradores.EnumeradoresVenda.TipoDeVenda.Venda) OrElse tipoVenda.Equals(Enumeradores.EnumeradoresVenda.TipoDeVenda.Revenda) Then
                    estaValido = False
                    _inconsistencias.Add("- A soma do percentual de todos os titulares da venda deve ser igual a 100%.")
                Else
                    estaValido = False
                    _inconsistencias.Add("- A soma do percentual de todos os locatários do contrato de aluguel deve ser igual a 100%.")
                End If
            End If

            Return estaValido

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Entry point for loading. It stops early if the blocking checks in
    ''' PodeCarregarDadosRenegociarVenda add any message, or if the sale key does not exist.
    ''' Otherwise it loads clients and, for API calls with no plans supplied, the stored plans. It
    ''' then copies status, type, sale date and annual interest from the stored sale. local is
    ''' passed through and changes only how a pending maintenance is judged.
    ''' </summary>
    Public Sub CarregarVendaRenegociada(Optional ByVal local As Byte = 1)
        Try

            ' Because that check counts every entry in Inconsistencias, messages added before this
            ' call also block the load.
            If Not Me.PodeCarregarDadosRenegociarVenda(local) Then Return
            Dim vendaRecordset As New Repositorio.Vendas
            ' The repository's primary key order is company, sale number, obra, not the
            ' Empresa/Obra/Numero order used elsewhere.
            vendaRecordset.LoadByPrimaryKey(Me.Empresa, Me.Numero, Me.Obra)

            If vendaRecordset.DefaultView.EOF Then
                _inconsistencias.Add(String.Format("{0}- A empresa [{1}], obra, [{2}], venda [{3}], não está cadastrada no UAU.", "", Me.Empresa, Me.Obra, Me.Numero))
                Return
            End If

            ' The stored sale's client code decides which loaded client is marked principal.
            CarregarClientesDaVenda(Me.Empresa, Me.Obra, Me.Numero, vendaRecordset.Cliente_Ven)

            ' Plans supplied in the XML are kept as they are; only an API call without plans reads
            ' them from the database.
            If IsNothing(Me.PlanosIndexadores) OrElse Me.PlanosIndexadores.Count = 0 Then
                If Me.RenegociaVendaAPI = True Then
                    CarregarPlanosIndexadoresDaVenda(Me.Empresa, Me.Obra, Me.Numero)
                End If
            End If

            ' Decided from company configuration, PermiteEmitirBoleto and TipoRenegocicao before
            ' the sale fields below are copied.
            Me.TipoDeManutencao = BuscarTipoDeManutencao(Me.Empresa, Me.PermiteEmitirBoleto, Me.TipoRenegocicao)
            Me.StatusVenda = vendaRecordset.Status_Ven
            Me.TipoDeVenda = CType(vendaRecordset.TipoVenda_Ven, Enumeradores.EnumeradoresVenda.TipoDeVenda)
            Me.DataDaVenda = vendaRecordset.Data_Ven
            Me.CobrarJurosAnual = vendaRecordset.JurosAnual_ven

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the instalments chosen for renegotiation, or an empty list when any blocking
    ''' condition was found; the reasons are then in Inconsistencias. dataCalculo is used only for
    ''' adjusted values.
    ''' </summary>
    Public Function CarregarParcelasDaRenegociacao(parcelasRenegociadas As List(Of Talledex.UAU.Vendas.DTOs.DTOChaveParcela),
                                                   dataCalculo As Date) As List(Of Parcela)
        Try
            If PodeCarregarParcelasRenegociadas(parcelasRenegociadas) Then
                ' Comparing a Nullable with Sim yields Nothing when RenegociarValorReajustado is
                ' unset, and If treats that as False, so the stored values are used.
                If Me.RenegociarValorReajustado = Enumeradores.EnumeradoresVenda.SimNao.Sim Then
                    Return RetornaParcelasCalculadas(Me.Usuario, parcelasRenegociadas, dataCalculo)
                Else
                    Return RetornaParcelasSemCalculo(parcelasRenegociadas)
                End If
            Else
                Return New List(Of Parcela)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the selected instalments may be renegotiated: person restriction, instalments
    ''' selected for receipt, instalments with a boleto when the company forbids changing them, and
    ''' per-instalment restrictions. Every condition is tested, and the result is False if
    ''' Inconsistencias holds anything afterwards, including entries from earlier calls.
    ''' </summary>
    Private Function PodeCarregarParcelasRenegociadas(parcelasRenegociadas As List(Of Talledex.UAU.Vendas.DTOs.DTOChaveParcela)) As Boolean
        Try
            Dim parcelasRenegociacao As New Repositorio.ContasReceber

            ' The person restriction is checked again here, so loading instalments does not depend
            ' on CarregarVendaRenegociada having run.
            If Not ValidarRestricaoPessoas() Then
                _inconsistencias.Add(String.Format("- A venda não pode ser renegociada, pois a pessoa {0} possui restrição 12 - Bloqueia renegociação de venda.", Me.ClientePrincipal))
            End If

            ' Status_Prc = 1 on the chosen keys marks instalments selected for receipt, going by
            ' the message below; each match is listed by number, general number and type.
            parcelasRenegociacao.LoadFromSqlRepository(String.Format(" SELECT Empresa_prc      AS Empresa            
                                                          , Obra_Prc         AS Obra               
                                                          , NumVend_prc      AS Venda              
                                                          , NumParc_Prc      AS NumeroParcela      
                                                          , NumParcGer_Prc   AS NumeroParcelaGeral 
                                                          , Tipo_Prc         AS TipoParcela        
                                                          FROM ContasReceber
                                                          WHERE  Status_Prc = 1  
                                                             AND (
                                                                  {0}
                                                                 )",
                                                                         MontarFiltroParcelasOriginais(parcelasRenegociadas)))

            ' One summary line is added, then one indented line for each blocked instalment.
            If Not parcelasRenegociacao.DefaultView.EOF Then
                _inconsistencias.Add(String.Format("{0}- A empresa [{1}], obra [{2}], venda [{3}] possui parcelas que estão selecionadas para realizar recebimento.",
                                                   "", Me.Empresa, Me.Obra, Me.Numero))
                parcelasRenegociacao.FillList(Of Vendas.DTOs.DTOChaveParcela)(parcelasRenegociacao.GetDataTable).ForEach(Sub(p) _inconsistencias.Add(String.Format("{0}- A parcela [{1}]-[{2}]-[{3}] está selecionada para recebimento.", "    ", p.NumeroParcela, p.NumeroParcelaGeral, p.TipoParcela)))
            End If

            'Validar se deve permitir realizar manutenção de parcelas que possuem boleto gerado
            Using gerenciadorConfiguracoes As New Comp.GerConfiguracoesUAU
                ' The comparison ignores case, and when the setting is missing the "0" default is
                ' used, which does not block.
                If gerenciadorConfiguracoes.ConsultaConfigEmpresa(Me.Empresa, "wMntParcEmBanco", "0").ToLower.Equals("nao") Then
                    parcelasRenegociacao.LoadFromSqlRepository(String.Format(" SELECT Empresa_prc      AS Empresa            
                                                                      , Obra_Prc         AS Obra               
                                                                      , NumVend_prc      AS Venda              
                                                                      , NumParc_Prc      AS NumeroParcela      
                                                                      , NumParcGer_Prc   AS NumeroParcelaGeral 
                                                                      , Tipo_Prc         AS TipoParcela        
                                                                 FROM VwContasReceberBoleto AS ContasReceber
                                                                 WHERE  EmBancoPrc = 1  
                                                                    AND (
                                                                         {0}
                                                                        )",
                                                                                             MontarFiltroParcelasOriginais(parcelasRenegociadas)))
                    If Not parcelasRenegociacao.DefaultView.EOF Then
                        _inconsistencias.Add(String.Format("{0}- A empresa [{1}] está configurada para não permitir manutenção de parcelas que possui boleto gerado.",
                                                           "", Me.Empresa))
                        parcelasRenegociacao.FillList(Of Vendas.DTOs.DTOChaveParcela)(parcelasRenegociacao.GetDataTable).ForEach(Sub(p) _inconsistencias.Add(String.Format("{0}- A parcela [{1}]-[{2}]-[{3}] possui boleto gerado.", "    ", p.NumeroParcela, p.NumeroParcelaGeral, p.TipoParcela)))
                    End If
                End If
            End Using

            parcelasRenegociacao = Nothing

            Using gerenciadorAnexos As New Comp.GerAnexo
                Dim inconsistenciasAnexo As New List(Of String)
                ' The restriction check receives a comma-separated list of quoted keys of the form
                ' 'PARCVENDA sale-parcel-obra-type-general', one for each selected instalment.
                If Not (gerenciadorAnexos.ValidarRestOcorrenciaVinc(Comp.GerAnexo.EnumOcorrenciaRestricao.BloqueiaRenegociacaoVenda, String.Join(",", parcelasRenegociadas.Select(Function(pr) String.Format("'PARCVENDA {0}-{1}-{2}-{3}-{4}'", Me.Numero, pr.NumeroParcela, Me.Obra, pr.TipoParcela, pr.NumeroParcelaGeral))), Me.Empresa, inconsistenciasAnexo, True)) Then
                    inconsistenciasAnexo.ForEach(Sub(o)
                                                     ' If the returned entries carry the key built above,
                                                     ' splitting on '-' gives parcel at index 1, type at
                                                     ' 3 and general number at 4, which is why the
                                                     ' message uses 1, 4, 3.
                                                     Dim dados As String() = o.Split("-"c)
                                                     _inconsistencias.Add(String.Format("{0}- A parcela [{1}]-[{2}]-[{3}] não pode ser renegociada, existe restrição 12 - Bloqueia renegociação de venda.", "    ", dados(1), dados(4), dados(3)))
                                                 End Sub)
                End If
            End Using


            ' Any entry at all, including one added before this call, makes the load refuse.
            If Not _inconsistencias.Any Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the filter on company, obra and sale, taken from the first key, followed by an
    ''' OR-list of (parcel, general number, type) triples. Every key is assumed to belong to that
    ''' same sale. Type and obra have apostrophes doubled; an empty key list returns an empty
    ''' string.
    ''' </summary>
    Private Function MontarFiltroParcelasOriginais(parcelasRenegociadas As List(Of Talledex.UAU.Vendas.DTOs.DTOChaveParcela)) As String
        Try

            If Not parcelasRenegociadas.Any Then
                Return String.Empty
            End If

            Dim stringBuilder As New System.Text.StringBuilder
            stringBuilder.Append(String.Format("  ContasReceber.Empresa_prc = {0} 
                                             AND ContasReceber.Obra_prc ='{1}' 
                                             AND ContasReceber.NumVend_prc  = {2} 
                                             AND ( ", parcelasRenegociadas(0).Empresa, If(parcelasRenegociadas(0).Obra, String.Empty).Replace("'", "''"), parcelasRenegociadas(0).Venda))

            ' String.Join puts OR only between entries, so no seed condition is needed, unlike the
            ' NOT (1=0 ...) builder.
            stringBuilder.Append(String.Join(" OR ",
                                             parcelasRenegociadas.Select(Function(p) String.Format("(ContasReceber.NumParc_prc = {0} AND ContasReceber.NumParcGer_prc = {1} AND ContasReceber.Tipo_prc = '{2}')", p.NumeroParcela, p.NumeroParcelaGeral, If(p.TipoParcela, String.Empty).Replace("'", "''")))
                                            )).Append(")")

            Return stringBuilder.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the chosen instalments with their stored values; ValorPrincipal is the stored
    ''' Valor_Prc.
    ''' </summary>
    Private Function RetornaParcelasSemCalculo(chavesParcelasRenegociadas As List(Of Talledex.UAU.Vendas.DTOs.DTOChaveParcela)) As List(Of Parcela)
        Try

            Using parcelasRenegociacao As New Repositorio.ContasReceber

                parcelasRenegociacao.LoadFromSqlRepository(String.Format(" {0} 
                                                             WHERE {1}",
                                                             MontarConsultaDadosParcelasOriginais(),
                                                             MontarFiltroParcelasOriginais(chavesParcelasRenegociadas)))

                Return parcelasRenegociacao.FillList(Of Parcela)(parcelasRenegociacao.GetDataTable)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the chosen instalments and replaces ValorPrincipal with the value recalculated up to
    ''' dataDoCalculo. The recalculated rows come from GerVenda for the first key's sale, limited by
    ''' the same key filter. They are matched to the stored rows by a "parcel-general-type" key.
    ''' </summary>
    Private Function RetornaParcelasCalculadas(usuarioCalculo As String, chavesParcelasRenegociadas As List(Of Talledex.UAU.Vendas.DTOs.DTOChaveParcela), dataDoCalculo As Date) As List(Of Parcela)
        Try
            If Not chavesParcelasRenegociadas.Any Then Return New List(Of Parcela)
            Dim gerVenda As New Vendas.Gerenciadores.GerVenda
            Dim parcelasReajustadas As DataTable

            Dim parcelasReajustadasDicionario As New Dictionary(Of String, DataRow)

            ' The date goes through ToShortDateString and back, so only the calendar day is used
            ' for both the final and the price date.
            parcelasReajustadas = gerVenda.RetornarParcelasReajustadasVenda(CShort(chavesParcelasRenegociadas(0).Empresa),
                                                                            chavesParcelasRenegociadas(0).Obra,
                                                                            chavesParcelasRenegociadas(0).Venda,
                                                                            False,
                                                                            False, ' @retiraAcres
                                                                            False, ' @veioDePreceven
                                                                            True,  ' @filtraParcelaStatus1
                                                                            CDate(dataDoCalculo.ToShortDateString), ' @dataFinal
                                                                            CDate(dataDoCalculo.ToShortDateString), ' @dataPrecos
                                                                            True, ' @considerarDataInicialPrimeiroPeriodo
                                                                            " AND (" & MontarFiltroParcelasOriginais(chavesParcelasRenegociadas) & ")", ' @... como usado na tela
                                                                            False, ' @naoTestaPadrao
                                                                            Nothing, ' @dataParcela
                                                                            False, ' @atualizaValores
                                                                            String.Empty, ' @campoData - Quando alterada a data da parcela, altere a data ou a prorrogada?
                                                                            False,
                                                                            " ContasReceber.NumParc_Prc, ContasReceber.NumParcGer_Prc, ContasReceber.Tipo_Prc")

            ' Dictionary.Add throws if the recalculation returns the same parcel-general-type key
            ' twice.
            For c As Integer = 0 To parcelasReajustadas.Rows.Count - 1
                parcelasReajustadasDicionario.Add(String.Format("{0}-{1}-{2}", parcelasReajustadas.Rows(c)("NumParc_Prc"), parcelasReajustadas.Rows(c)("NumParcGer_Prc"), parcelasReajustadas.Rows(c)("Tipo_Prc")), parcelasReajustadas.Rows(c))
            Next


            Dim parcelasCarregadas As List(Of Parcela)

            Using parcelasRenegociacao As New Repositorio.ContasReceber

                parcelasRenegociacao.LoadFromSqlRepository(String.Format(" {0} 
                                                             WHERE {1}",
                                                             MontarConsultaDadosParcelasOriginais(),
                                                             MontarFiltroParcelasOriginais(chavesParcelasRenegociadas)))

                parcelasCarregadas = parcelasRenegociacao.FillList(Of Parcela)(parcelasRenegociacao.GetDataTable)
            End Using

            ' An instalment missing from the recalculated rows keeps its stored Valor_Prc.
            parcelasCarregadas.ForEach(Sub(pr)
                                           Dim parcelasReajustadasDTO As DataRow = Nothing

                                           If parcelasReajustadasDicionario.TryGetValue(String.Format("{0}-{1}-{2}", pr.NumeroParcela, pr.NumeroParcelaGeral, pr.TipoParcela), parcelasReajustadasDTO) Then
                                               ' Example: ValorReaj 1000 plus vlrResiduo 20, minus
                                               ' valorresiduo_prc 5, plus ValDescontoImposto_Prc 10
                                               ' gives ValorPrincipal 1025.
                                               pr.ValorPrincipal = CDec((((parcelasReajustadasDTO("ValorReaj") + parcelasReajustadasDTO("vlrResiduo")) - parcelasReajustadasDTO("valorresiduo_prc")) + parcelasReajustadasDTO("ValDescontoImposto_Prc")))
                                           End If
                                       End Sub)

            Return parcelasCarregadas
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarFiltroParcelasCalc(parcelasRenegociadas As List(Of Talledex.UAU.Vendas.DTOs.DTOChaveParcela)) As String
        Try
            If parcelasRenegociadas.Count <= 0 Then
                Return String.Empty
            End If
            Dim stringBuilder As New System.Text.StringBuilder
            stringBuilder.Append(String.Format("    Empresa_ven = {0} 
                                        AND Obra_ven    ='{1}' 
                                        AND Num_ven     = {2} 
                                        AND ( 1=0 ", parcelasRenegociadas(0).Empresa, If(parcelasRenegociadas(0).Obra, String.Empty).Replace("'", "''"), parcelasRenegociadas(0).Venda))
            For Each chaveParcela As Vendas.DTOs.DTOChaveParcela In parcelasRenegociadas
                stringBuilder.Append(String.Format(" OR (NumParc_prc = {0} " &
                                                   " AND NumParcGer_prc = {1}" &
                                                   " AND Tipo_prc = '{2}') ", chaveParcela.NumeroParcela, chaveParcela.NumeroParcelaGeral, If(chaveParcela.TipoParcela, String.Empty).Replace("'", "''")))
            Next
            stringBuilder.Append(" ) ")
            Return stringBuilder.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shared SELECT for the original instalments; the AS aliases name the columns handed to
    ''' FillList(Of Parcela). The two rate columns are multiplied by 100, so a stored 0.01 arrives
    ''' as 1, and the CASE turns any value other than 1 into 0.
    ''' </summary>
    Private Function MontarConsultaDadosParcelasOriginais()
        Try
            Return " SELECT
                              NumParc_Prc                        AS NumeroParcela
                            , Tipo_Prc                           AS TipoParcela
                            , NumParcGer_Prc                     AS NumeroParcelaGeral
                            , Empresa_prc                        AS empresa
                            , Obra_Prc                           AS obra
                            , NumVend_prc                        AS numeroVenda
                            , Data_Prc                           AS DataVencimento
                            , Valor_Prc                          AS ValorPrincipal
                            , Status_Prc
                            , EmBanco_Prc
                            , Origem_Prc                         AS NumeroParcelaGeral
                            , Cliente_Prc                        AS codigoCliente
                            , DataPror_Prc                       AS DataProrrogacao
                            , JurosParc_Prc * 100                AS TaxaPrimeiroJuros
                            , ComoParc_Prc                       AS FrequenciaVencimento
                            , IdxReaj_Prc                        AS IndiceReajuste
                            , AmortParc_Prc                      AS Amortizacao
                            , BegEndParc_Prc                     AS BeginEndPrice
                            , DtIdxParc_Prc                      AS DataInicioReajuste
                            , DtJurParc_Prc                      AS DataInicioPrimeiroJuros
                            , Cap_Prc                            AS CapPrincipal
                            , TotParc_Prc                        AS TotalParcelasDoGrupo
                            , DtParc_Prc                         AS DataPrimeiraParcelaGrupo
                            , ValorResiduo_Prc                   AS ValorResiduo
                            , GrupoIdx_Prc                       AS GrupoPlanoIndexador
                            , GrupoParc_Prc                      AS NumeroDoGrupoDaParcela
                            , StatusCbr_Prc
                            , CapCorrecaoAtr_Prc                 AS CapCorrecaoAtraso
                            , CapJuros_Prc                       AS CapJuros
                            , CapCorrecao_Prc                    AS CapCorrecao
                            , CapMulta_Prc                       AS CapMulta
                            , CapJurosAtr_Prc                    AS CapJurosAtraso
                            , CapAcrescimo_Prc                   AS CapAcrescimo
                            , CapDesconto_Prc                    AS CapDesconto
                            , Anexos_Prc
                            , CapDescontoAntec_Prc               AS CapDescontoAntecipacao
                            , CapTaxaBol_prc                     AS CapTaxaBoleto
                            , ValorTaxaBol_prc                   AS ValorTaxaBoleto
                            , NumCtp_prc                         AS TipoDaCusta
                            , Obs_Prc                            AS ObservacaoCusta
                            , OrigemCusta_prc                    AS OrigemCusta
                            , CobrarMulta_prc                    AS CobrarMultaCusta
                            , CobrarJurosAtr_prc                 AS CobrarJurosAtrasoCusta
                            , CobrarTxAdm_prc                    AS CobrarTaxaAdministracaoCusta
                            , CobrarImposto_prc                  AS CobrarImpostoCusta
                            , CobrarCorrecao_prc                 AS CobrarCorrecaoCusta
                            , CobrarCPMF_prc
                            , RepassarLocador_prc                AS RepassarValorLocadorCusta
                            , ValDescontoCusta_prc               AS ValorDescontoCusta
                            , CapDescontoCusta_prc               AS CapDescontoCusta
                            , ValDescontoImposto_prc             AS ValorDescontoImposto
                            , TotParcGrupo_prc                   AS TotalParcelasDoGrupoInformado
                            , DataCad_Prc
                            , DtJurosComJuros_Prc                AS CobrarJurosPrimeiroPeriodo
                            , DataIniPeriodoAluguel_prc          AS DataInicioPeriodoAluguel
                            , CapRepasse_Prc                     AS CapRepasse
                            , NumeroBanco_prc
                            , ContaBanco_prc
                            , NumPcb_prc                         AS PadraoCobranca
                            , DataSegJuros_prc                   AS DataInicioSegundoJuros
                            , PorcSegJuros_prc * 100             AS TaxaSegundoJuros
                            , CarenciaAtraso_prc                 AS DiasCarenciaMultaJurosAtraso
                            , CarenciaAtrasoCorrecao_prc         AS DiasCarenciaCorrecaoAtraso
                            , CobrarJurosProRata_prc             AS CobrarJurosProRata
                            , TipoSeguro_prc                     AS TipoSeguro
                            , CapDescontoCondicional_prc         AS CapDescontoCondicional  
                            , CASE WHEN CobrarJurosProRataPrimeiroMes_prc = 1
                                 THEN 1
                                 ELSE 0
                              END                                AS CobrarJurosProRataPrimeiroMes
                            FROM  ContasReceber "

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarConsultaDadosParcelasOriginaisCalc(nomeTabela As String) As String
        Try
            Return String.Format(" SELECT
                                      ContasReceberCalculado.NumParc_Prc                        AS NumeroParcela
                                    , ContasReceberCalculado.Tipo_Prc                           AS TipoParcela
                                    , ContasReceberCalculado.NumParcGer_Prc                     AS NumeroParcelaGeral
                                    , ContasReceberCalculado.Empresa_prc                        AS empresa
                                    , ContasReceberCalculado.Obra_Prc                           AS obra
                                    , ContasReceberCalculado.NumVend_prc                        AS numeroVenda
                                    , ContasReceberCalculado.Data_Prc                           AS DataVencimento
                                    , ContasReceberCalculado.Valor_PrcVenda                     AS ValorReajustado   
                                    , ContasReceberCalculado.VlrPrincipal_PrcVenda              AS ValorPrincipal
                                    , ContasReceberCalculado.Cliente_Prc                        AS codigoCliente
                                    , ContasReceberCalculado.DataPror_Prc                       AS DataProrrogacao
                                    , ContasReceberCalculado.JurosParc_Prc * 100                AS TaxaPrimeiroJuros
                                    , ContasReceberCalculado.ComoParc_Prc                       AS FrequenciaVencimento
                                    , ContasReceberCalculado.IdxReaj_Prc                        AS IndiceReajuste
                                    , ContasReceberCalculado.AmortParc_Prc                      AS Amortizacao
                                    , ContasReceberCalculado.BegEndParc_Prc                     AS BeginEndPrice
                                    , ContasReceberCalculado.DtIdxParc_Prc                      AS DataInicioReajuste
                                    , ContasReceberCalculado.DtJurParc_Prc                      AS DataInicioPrimeiroJuros
                                    , ContasReceberCalculado.Cap_Prc                            AS CapPrincipal
                                    , ContasReceberCalculado.TotParc_Prc                        AS TotalParcelasDoGrupo
                                    , ContasReceberCalculado.DtParc_Prc                         AS DataPrimeiraParcelaGrupo
                                    , ContasReceberCalculado.ValorResiduo_Prc                   AS ValorResiduo
                                    , ContasReceberCalculado.GrupoIdx_Prc                       AS GrupoPlanoIndexador
                                    , ContasReceberCalculado.CapCorrecaoAtr_Prc                 AS CapCorrecaoAtraso
                                    , ContasReceberCalculado.CapJuros_Prc                       AS CapJuros
                                    , ContasReceberCalculado.CapCorrecao_Prc                    AS CapCorrecao
                                    , ContasReceberCalculado.CapMulta_Prc                       AS CapMulta
                                    , ContasReceberCalculado.CapJurosAtr_Prc                    AS CapJurosAtraso
                                    , ContasReceberCalculado.CapAcrescimo_Prc                   AS CapAcrescimo
                                    , ContasReceberCalculado.CapDesconto_Prc                    AS CapDesconto
                                    , ContasReceberCalculado.CapDescontoAntec_Prc               AS CapDescontoAntecipacao
                                    , ContasReceberCalculado.CapTaxaBol_prc                     AS CapTaxaBoleto
                                    , ContasReceberCalculado.ValorTaxaBol_prc                   AS ValorTaxaBoleto
                                    , ContasReceberCalculado.NumCtp_prc                         AS TipoDaCusta
                                    , ContasReceberCalculado.CobrarMulta_prc                    AS CobrarMultaCusta
                                    , ContasReceberCalculado.CobrarJurosAtr_prc                 AS CobrarJurosAtrasoCusta
                                    , ContasReceberCalculado.CobrarCorrecao_prc                 AS CobrarCorrecaoCusta
                                    , ContasReceberCalculado.ValDescontoCusta_prc               AS ValorDescontoCusta
                                    , ContasReceberCalculado.CapDescontoCusta_prc               AS CapDescontoCusta
                                    , ContasReceberCalculado.ValDescontoImposto_prc             AS ValorDescontoImposto
                                    , ContasReceberCalculado.DataIniPeriodoAluguel_prc          AS DataInicioPeriodoAluguel
                                    , ContasReceberCalculado.CapRepasse_Prc                     AS CapRepasse
                                    , ContasReceberCalculado.DataSegJuros_prc                   AS DataInicioSegundoJuros
                                    , ContasReceberCalculado.PorcSegJuros_prc * 100             AS TaxaSegundoJuros
                                    , ContasReceberCalculado.CarenciaAtraso_prc                 AS DiasCarenciaMultaJurosAtraso
                                    , ContasReceberCalculado.CarenciaAtrasoCorrecao_prc         AS DiasCarenciaCorrecaoAtraso
                                    , ContasReceberCalculado.CobrarJurosProRata_prc             AS CobrarJurosProRata
                                    , CASE WHEN ContasReceberCalculado.CobrarJurosProRataPrimeiroMes_prc = 1
                                         THEN 1
                                         ELSE 0
                                      END AS CobrarJurosProRataPrimeiroMes
                                    , ContasReceberCalculado.CapDescontoCondicional_prc         AS CapDescontoCondicional
                                    , ContasReceberCalculado.VlrPrincipal_PrcVenda              AS ValorPrincipal     
                                    , ContasReceberCalculado.ValorJurosParc_prcVenda            AS ValorJurosContrato 
                                    , ContasReceberCalculado.ValorCorrecao_prcVenda             AS ValorCorrecao      
                                    , ContasReceberCalculado.ValorAcres_prcVenda                AS ValorAcrescimo     
                                    , ContasReceberCalculado.ValorTaxaBol_Prc                   AS ValorTaxaBoleto  
                                    , ContasReceberCalculado.ValorMulta_prcVenda                AS ValorMulta         
                                    , ContasReceberCalculado.ValorJuros_prcVenda                AS ValorJurosAtraso   
                                    , ContasReceberCalculado.ValorCorrecaoAtr_prcVenda          AS ValorCorrecaoAtraso
                                    , ContasReceberCalculado.ValorDesconto_prcVenda             AS ValorDesconto          
                                    , ContasReceberCalculado.ValDescontoCusta_prc               AS ValorDescontoCusta  
                                    , ContasReceberCalculado.ValDescontoImposto_prc             AS ValorDescontoImposto
                                    , ContasReceberCalculado.ValorDescontoCondicional_PrcVenda  AS ValorDescontoCondicional
                                    , ContasReceber.Obs_Prc                                     AS ObservacaoCusta
                                    , ContasReceber.OrigemCusta_prc                             AS OrigemCusta
                                    , ContasReceber.CobrarTxAdm_prc                             AS CobrarTaxaAdministracaoCusta
                                    , ContasReceber.CobrarImposto_prc                           AS CobrarImpostoCusta
                                    , ContasReceber.RepassarLocador_prc                         AS RepassarValorLocadorCusta
                                    , ContasReceber.TotParcGrupo_prc                            AS TotalParcelasDoGrupoInformado
                                    , ContasReceber.DtJurosComJuros_Prc                         AS CobrarJurosPrimeiroPeriodo
                                    , ContasReceber.NumPcb_prc                                  AS PadraoCobranca
                                    , ContasReceber.TipoSeguro_prc                              AS TipoSeguro
                                    , ContasReceber.Status_Prc
                                    , ContasReceber.EmBanco_Prc
                                    , ContasReceber.StatusCbr_Prc
                            FROM dbo.{0} AS ContasReceberCalculado
                            INNER JOIN ContasReceber
                               ON  ContasReceber.Empresa_prc    = ContasReceberCalculado.Empresa_prc
                               AND ContasReceber.Obra_Prc       = ContasReceberCalculado.Obra_prc
                               AND ContasReceber.NumParc_Prc    = ContasReceberCalculado.NumParc_Prc
                               AND ContasReceber.NumParcGer_Prc = ContasReceberCalculado.NumParcGer_Prc
                               AND ContasReceber.Tipo_Prc       = ContasReceberCalculado.Tipo_prc", nomeTabela)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks the maintenance type. Company approval mode (WUsarAprovManutVenda = "1") gives
    ''' RenegociarContrato for type 1 and RenegociacaoParcela otherwise. Without it, a True
    ''' PermiteEmitirBoleto, or, when that is Nothing, wemissaoboletorenegweb = "1", gives the
    ''' boleto-pending variant. Any other case keeps the pending default.
    ''' </summary>
    Private Function BuscarTipoDeManutencao(codigoEmpresa As Short, emitirBoleto As Nullable(Of Boolean), tipoRenegociacao As Byte) As Enumeradores.EnumeradoresVenda.TipoManutencao
        Try
            Dim tipoManutencao As Enumeradores.EnumeradoresVenda.TipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociacaoPendente
            ' Example: TipoRenegocicao 0 with no approval mode and PermiteEmitirBoleto False
            ' returns RenegociacaoParcelaPendente; TipoRenegocicao 2 in the same case returns
            ' RenegociacaoPendente.
            If Me.TipoRenegocicao = 0 Then
                tipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociacaoParcelaPendente
            End If

            Using gerConfiguracoesUAU As New Comp.GerConfiguracoesUAU

                ' Approval mode takes priority: the boleto settings are not read at all when it is
                ' on.
                If gerConfiguracoesUAU.ConsultaConfigEmpresa(codigoEmpresa, "WUsarAprovManutVenda") = "1" Then
                    If Me.TipoRenegocicao = 1 Then
                        tipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociarContrato
                    Else
                        tipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociacaoParcela
                    End If
                Else
                    ' False leaves the default chosen above; only True, or an unset value together
                    ' with the company setting, switches to the boleto-pending variants.
                    If Not IsNothing(emitirBoleto) Then
                        If emitirBoleto Then
                            If Me.TipoRenegocicao = 1 Then
                                tipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociacaoPendenteEmissaoBoleto
                            Else
                                tipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociacaoParcelaPendenteEmissaoBoleto
                            End If
                        End If
                    Else
                        If gerConfiguracoesUAU.ConsultaConfigEmpresa(CType(codigoEmpresa, Short), "wemissaoboletorenegweb") = "1" Then
                            If Me.TipoRenegocicao = 1 Then
                                tipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociacaoPendenteEmissaoBoleto
                            Else
                                tipoManutencao = Enumeradores.EnumeradoresVenda.TipoManutencao.RenegociacaoParcelaPendenteEmissaoBoleto
                            End If
                        End If
                    End If
                End If

                Return tipoManutencao
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every blocking check for starting a renegotiation: user exists and may access the obra,
    ''' execution permission, discount and surcharge permissions when those are positive, receipt in
    ''' progress, distrato simulation, pending maintenance, open instalments, maintenance lock and
    ''' sale restriction. Each failure adds a message, and the result is True only if the list is
    ''' empty.
    ''' </summary>
    Private Function PodeCarregarDadosRenegociarVenda(Optional ByVal local As Byte = 1) As Boolean
        Try

            Using gerUsuario As New Comp.GerUsuarios
                ' The obra permission is tested only for a user that exists, so an unknown user
                ' gets one message, not two.
                If gerUsuario.ConsultarUsuarioPorChave(Me.Usuario).DefaultView.EOF Then
                    _inconsistencias.Add(String.Format("{0}- O usuário [{1}] não está cadastrado no UAU.", "", Me.Usuario))
                ElseIf Not gerUsuario.UsuarioTemPermObra(Me.Usuario, Me.Empresa, Me.Obra) Then
                    _inconsistencias.Add(String.Format("{0}- O usuário [{1}] não tem permissão de acesso na empresa [{2}] e obra [{3}] da venda [{4}]", "", Me.Usuario, Me.Empresa, Me.Obra, Me.Numero))
                End If
            End Using

            Using gerPermissoes As New Comp.GerPermissoes

                Dim validador As New Comp.Seguranca.ValidadePermissao
                ' This permission is checked for every renegotiation; the discount and surcharge
                ' permissions below only when those values are above zero.
                validador = gerPermissoes.UsuarioPossuiPermissao(Me.Usuario, "FIMNTVENRENCON", Comp.EnumPermissaoUAU.Executar)
                If Not validador.TemPermissao Then
                    _inconsistencias.Add(String.Format("{0}- {1} ", "", validador.MensValidacao))
                End If

                ' Se o desconto foi utilizado no calculo.
                If Not IsNothing(Me.Desconto) AndAlso Me.Desconto > 0 Then
                    validador = gerPermissoes.UsuarioPossuiPermissao(Me.Usuario, "FIDESCONTO", Comp.EnumPermissaoUAU.Consulta)
                    If Not validador.TemPermissao Then
                        _inconsistencias.Add(String.Format("{0}- {1} ", "", validador.MensValidacao))
                    End If
                End If

                'Se o acréscimo foi utilizado no cálculo
                If Not IsNothing(Me.Acrescimo) AndAlso Me.Acrescimo > 0 Then
                    validador = gerPermissoes.UsuarioPossuiPermissao(Me.Usuario, "FIACRESCIMO", Comp.EnumPermissaoUAU.Consulta)

                    If Not validador.TemPermissao Then
                        _inconsistencias.Add(String.Format("{0}- {1} ", "", validador.MensValidacao))
                    End If
                End If
            End Using

            Using ger As New Comp.GerParcelas
                If ger.VendaTemParcelaEstaEmRecebimento(Me.Empresa, Me.Obra, Me.Numero) Then
                    _inconsistencias.Add(String.Format("{0}- Existe outro usuário realizando recebimento de parcelas dessa venda, empresa [{1}], obra [{2}] e venda [{3}].", "", Me.Empresa, Me.Obra, Me.Numero))
                End If
            End Using

            Using gerenciadorVenda As New Comp.GerVenda

                If Not gerenciadorVenda.VendaPossuiSimulacaoDeDistrato(Me.Empresa, Me.Obra, Me.Numero).DefaultView.EOF Then
                    _inconsistencias.Add(String.Format("{0}- A empresa [{1}] e obra [{2}] da venda [{3}] possui simulação de distrato.", "", Me.Empresa, Me.Obra, Me.Numero))
                End If

                Dim ParmsVendaHist As New Comp.DTOParmsVendaHistPendente
                With ParmsVendaHist
                    .Empresa = Me.Empresa
                    .Obra = Me.Obra
                    .NumeroVenda = Me.Numero
                    .TipoValidacao = Comp.EnTipoValidacao.RenegotiateContract
                End With

                ' With local 1 any pending maintenance blocks, and OrElse skips
                ' PodeGerarNovaRenegociacaoPendente; any other local lets that call decide, given
                ' the user.
                If gerenciadorVenda.VendaHistPendente(ParmsVendaHist).Pendente Then
                    If local = 1 OrElse Not gerenciadorVenda.PodeGerarNovaRenegociacaoPendente(ParmsVendaHist, Me.Usuario) Then
                        _inconsistencias.Add(String.Format("{0}- A empresa [{1}] e obra [{2}] da venda [{3}] possui manutenção pendente.", "", Me.Empresa, Me.Obra, Me.Numero))
                    End If
                End If

                ' A sale with nothing left to receive has nothing to renegotiate, so it is blocked
                ' here.
                If Not gerenciadorVenda.VendaPossuiParcelasAReceber(Me.Empresa, Me.Obra, Me.Numero) Then
                    _inconsistencias.Add(String.Format("{0}- A empresa [{1}] e obra [{2}] da venda [{3}] não possui parcelas a receber.", "", Me.Empresa, Me.Obra, Me.Numero))
                End If

                If gerenciadorVenda.VendaBloqueadaEmManutencao(Me.Empresa, Me.Obra, Me.Numero) Then
                    _inconsistencias.Add(String.Format("{0}- A empresa [{1}] e obra [{2}] da venda [{3}] já está em manutenção.", "", Me.Empresa, Me.Obra, Me.Numero))
                End If
            End Using

            Using gerenciadorAnexos As New Comp.GerAnexo
                ' The sale-level key has the form "VENDAS number-obra", in contrast to the
                ' per-instalment PARCVENDA keys used in PodeCarregarParcelasRenegociadas.
                If Not gerenciadorAnexos.ValidarRestOcorrenciaVinculo(Comp.GerAnexo.EnumOcorrenciaRestricao.BloqueiaRenegociacaoVenda, String.Format("VENDAS {0}-{1}", Me.Numero, Me.Obra), Me.Empresa, "") Then
                    _inconsistencias.Add(String.Format("{0}- A empresa [{1}], obra [{2}] da venda [{3}] não pode ser renegociada, existe restrição 12 - Bloqueia renegociação de venda.", "    ", Me.Empresa, Me.Obra, Me.Numero))
                End If
            End Using

            If Not _inconsistencias.Any Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks a positive discount against the user's approval limit, as a percentage of the
    ''' original instalments. It returns False with a message when the limit is exceeded, and
    ''' otherwise records in TestarAlcadaNaAprovacao whether the check was skipped. A zero discount
    ''' always passes and clears that flag.
    ''' </summary>
    Private Function ValidarValorDescontoRenegociado(parcelasOriginais As List(Of Parcela)) As Boolean
        Try

            If Not IsNothing(Me.Desconto) AndAlso Me.Desconto > 0 Then
                Dim utilizaAlcadaPermissao As Boolean = True

                Using gercon As New Comp.GerConfiguracoesUAU
                    ' The limit check is skipped only when wusaraprovmanutvenda is exactly "0" and
                    ' wnaovalidaralcadareneg is "sim" in any case; every other combination applies
                    ' it.
                    If gercon.ConsultaConfigEmpresa(Me.Empresa, "wusaraprovmanutvenda", "").Equals("0") Then
                        utilizaAlcadaPermissao = Not gercon.ConsultaConfigEmpresa(Me.Empresa, "wnaovalidaralcadareneg", "").ToLower.Equals("sim")
                    End If
                End Using

                If utilizaAlcadaPermissao Then
                    Using gerenciadorAlcada As New Comp.GerAlcada
                        Dim resultadoExecucao As Comp.ResultadoExecucao = gerenciadorAlcada.ValidaAlcadaUsuario(Me.Empresa, Me.Obra, "", "",
                                                                     Convert.ToDouble(CalcularPercentualDesconto(parcelasOriginais, Me.Desconto)),
                                                                     Me.Usuario, Comp.GerAlcada.EnumTipoAlcada.PorcentagemDescontoParcelasVenda, 0.0)
                        If Not resultadoExecucao.Sucesso Then
                            _inconsistencias.Add(String.Format("{0}- {1}.", "", resultadoExecucao.Mensagem))
                            Return False
                        End If
                    End Using
                End If

                ' Not reached after a failed limit check, which returns early, so the flag keeps
                ' its earlier value in that case.
                Me.TestarAlcadaNaAprovacao = Not utilizaAlcadaPermissao
            Else
                Me.TestarAlcadaNaAprovacao = False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Percentage of valorDesconto over the originals that are neither seguro ("0") nor custas
    ''' ("1"), rounded to 2 places. Example: discount 150 over a base of 3000 gives 5.00.
    ''' </summary>
    Private Function CalcularPercentualDesconto(parcelasOriginais As List(Of Parcela), valorDesconto As Decimal) As Decimal
        Try
            Return CDec(Comp.MetodosGerais.ArredN(Convert.ToDouble((valorDesconto / parcelasOriginais.Where(Function(p) p.TipoParcela <> "0" AndAlso p.TipoParcela <> "1").Select(Function(p) p.TotalRecebimentosParcela).Sum) * 100), 2))
        Catch ex As Exception
            ' This is reached when no instalment falls in the base: decimal division by zero
            ' throws, and the approval-limit check then receives the largest possible percentage.
            Return Decimal.MaxValue
        End Try
    End Function

    ''' <summary>
    ''' Fills a missing billing pattern on the new instalments before EstaValida, which rejects a
    ''' first instalment with a pattern below 1. It acts only when the first new instalment has 0,
    ''' using the obra's parameter if one exists and otherwise the first original's pattern. It
    ''' needs a non-empty Parcelas list, and a non-empty parcelasOriginais in the fallback.
    ''' </summary>
    Public Sub CarregarDadosParcelasGeradas(parcelasOriginais As List(Of Parcela))
        Try
            ' Only the first instalment is inspected, and the value found is then written to all
            ' of them.
            If Parcelas(0).PadraoCobranca = 0 Then
                Dim GerParametroCobranca As New Comp.GerParametroCobranca
                Dim ParametroCobrancaObra As New Repositorio.ParametroCobranca
                Dim numDoPadraoCobranca As Integer
                ParametroCobrancaObra = GerParametroCobranca.ConsultaParametroCobrancaObra(Me.Empresa, Me.Obra, Comp.GerParametroCobranca.EnumParamObra.Obra)

                If Not ParametroCobrancaObra.DefaultView.EOF Then
                    numDoPadraoCobranca = ParametroCobrancaObra.Num_pcb
                    ' Each iteration writes a different Parcela object, so the parallel loop
                    ' shares only the captured number, which is read but not written.
                    Parallel.ForEach(Parcelas, Sub(p) p.PadraoCobranca = numDoPadraoCobranca)
                Else
                    Dim numeroPadraoCobranca As Object = parcelasOriginais(0).PadraoCobranca
                    Parallel.ForEach(Parcelas, Sub(p) p.PadraoCobranca = CInt(numeroPadraoCobranca))
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exact Decimal equality with no tolerance. Example: originals 1000 + 500, surcharge 50,
    ''' discount 100, honorario 30 give 1480, so the new instalments must sum to exactly 1480.
    ''' </summary>
    Private Function ValidarValorTotalRenegociado(parcelasOriginais As List(Of Parcela), honorario As Decimal) As Boolean
        Return (((parcelasOriginais.Sum(Function(p) p.TotalRecebimentosParcela)) + Me.Acrescimo) - Me.Desconto + honorario) = Me.ValorTotaRenegociado
    End Function

    ''' <summary>
    ''' Example: original custas 200 and honorario 30 require the new type "1" instalments to sum to
    ''' 230.
    ''' </summary>
    Private Function ValidarValorTotalCustasRenegociado(parcelasOriginais As List(Of Parcela), honorario As Decimal) As Boolean

        Return Me.Parcelas.Where(Function(p) p.TipoParcela = "1").Select(Function(x) x.ValorPrincipal).Sum() =
                                                 parcelasOriginais.Where(Function(p) p.TipoParcela = "1").Select(Function(x) x.TotalRecebimentosParcela).Sum() + honorario
    End Function

    ''' <summary>
    ''' Seguro instalments (type "0") must keep their total unchanged, with no honorario, discount
    ''' or surcharge.
    ''' </summary>
    Private Function ValidarValorTotalSeguroRenegociado(parcelasOriginais As List(Of Parcela)) As Boolean
        Return Me.Parcelas.Where(Function(p) p.TipoParcela = "0").Select(Function(x) x.ValorPrincipal).Sum() =
                                                 parcelasOriginais.Where(Function(p) p.TipoParcela = "0").Select(Function(x) x.TotalRecebimentosParcela).Sum()
    End Function

    ''' <summary>
    ''' Checks the restriction on the principal client with company 0; when no client is principal,
    ''' the key becomes "PESSOAS 0".
    ''' </summary>
    Private Function ValidarRestricaoPessoas() As Boolean
        Using gerAnexos As New Comp.GerAnexo
            Return gerAnexos.ValidarRestOcorrenciaVinculo(Comp.GerAnexo.EnumOcorrenciaRestricao.BloqueiaRenegociacaoVenda, String.Format("PESSOAS {0}", Me.ClientePrincipal), 0, "")
        End Using
    End Function

    ''' <summary>
    ''' Counts the plans on this instance, either supplied in the XML or loaded by
    ''' CarregarPlanosIndexadoresDaVenda.
    ''' </summary>
    Public Function PossuiPlanoIndexador() As Boolean
        Return Me.PlanosIndexadores.Count > 0
    End Function

End Class

End Namespace
