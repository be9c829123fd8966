' Models a sale as an object that can be read from and written to XML, holding header fields plus
' child lists and sub-objects for clients, items, installments, taxes, commissions, guarantees,
' insurance, index plans, comments and history. The constructor creates every one of those
' children up front, so callers and the serializer can add to them without null checks. Dispose
' walks the same children, disposing each one and emptying its list. ValorTotal is computed from
' Itens on every read instead of being stored. Inconsistencias is a list that outside code fills
' with messages about the sale.
Imports Talledex.UAU.Vendas.Enumeradores

Namespace ObjetosDeNegocio.Venda
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1067.0")>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    <System.Xml.Serialization.XmlRootAttribute("Venda", [Namespace]:="", IsNullable:=False)>
    Partial Public Class Venda
        Implements IDisposable
        ''' <summary>
        ''' Does its work only when disposing is True and the object has not been disposed yet.
        ''' Because the flag is set only at the end, a second call does nothing. An exception from a
        ''' child's Dispose leaves the flag False, so a later call starts again from the first
        ''' child.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposed Then
                If disposing Then

                    ' Dispose managed resources.
                    If Not AluguelShopping Is Nothing Then AluguelShopping.Dispose()
                    If Not Me.VendaVinculada Is Nothing Then VendaVinculada.Dispose()
                    ' Each list is emptied only after the For Each ends, because changing a List
                    ' while enumerating it throws InvalidOperationException. Clearing it stops the
                    ' sale from holding on to items that are already disposed.
                    If Not Clientes Is Nothing Then
                        For Each item In Clientes
                            item.Dispose()
                        Next
                        Clientes.Clear()
                    End If

                    If Not Itens Is Nothing Then
                        For Each item In Itens
                            item.Dispose()
                        Next
                        Itens.Clear()
                    End If

                    If Not Parcelas Is Nothing Then
                        For Each item In Parcelas
                            item.Dispose()
                        Next
                        Parcelas.Clear()
                    End If

                    If Not Impostos Is Nothing Then
                        For Each item In Impostos
                            item.Dispose()
                        Next
                        Impostos.Clear()
                    End If

                    If Not Comissoes Is Nothing Then
                        For Each item In Comissoes
                            item.Dispose()
                        Next
                        Comissoes.Clear()
                    End If

                    If Not Fiancas Is Nothing Then
                        For Each item In Fiancas
                            item.Dispose()
                        Next
                        Fiancas.Clear()
                    End If

                    If Not Seguros Is Nothing Then
                        For Each item In Seguros
                            item.Dispose()
                        Next
                        Seguros.Clear()
                    End If

                    If Not PlanosIndexadores Is Nothing Then
                        For Each item In PlanosIndexadores
                            item.Dispose()
                        Next
                        PlanosIndexadores.Clear()
                    End If

                    If Not Comentarios Is Nothing Then
                        For Each item In Comentarios
                            item.Dispose()
                        Next
                        Comentarios.Clear()
                    End If


                    If Not Historico Is Nothing Then Historico.Dispose()

                    ' The messages are plain strings with nothing to dispose, so the list is only
                    ' emptied.
                    If Not _inconsistencias Is Nothing Then
                        Me._inconsistencias.Clear()
                    End If

                    If Not FinanciamentoImobiliario Is Nothing Then FinanciamentoImobiliario.Dispose()
                    If Not ConfiguracoesRecebiveis Is Nothing Then ConfiguracoesRecebiveis.Dispose()

                    ' Only this branch sets the flag, so a call with disposing False never marks
                    ' the object as disposed.
                    disposed = True
                End If
            End If

        End Sub

        ' Flag: Has Dispose already been called? 
        Private disposed As Boolean = False
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            ' Tells the runtime not to run a finalizer for this instance, since the managed
            ' cleanup has already been done by the call above.
            GC.SuppressFinalize(Me)
        End Sub


        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor, so every default lives here. It
        ''' sets the discount-on-last-installment option to Sim and the import-origin flag to False.
        ''' Each collection and sub-object is created empty, so a new sale starts with zero children
        ''' rather than Nothing.
        ''' </summary>
        Public Sub New()
            UtilizarDescontoUltimaParcela = EnumeradoresVenda.SimNao.Sim
            Me.OrigemImportacao = False
            AluguelShopping = New AluguelDeShopping
            Me.VendaVinculada = New VendaVinculada
            Me.Clientes = New List(Of ClienteDaVenda)
            Me.Itens = New List(Of ItemDaVenda)
            Me.Parcelas = New List(Of Parcela)
            Me.Impostos = New List(Of ImpostoDaVenda)
            Me.Comissoes = New List(Of ControleDeComissaoDaVenda)
            Me.Seguros = New List(Of Seguro)
            Me.PlanosIndexadores = New List(Of PlanoIndexadorDaVenda)
            Me.Comentarios = New List(Of ComentarioDaVenda)
            Me._inconsistencias = New List(Of String)
            Me.StatusCobranca = New List(Of Integer)
            Me.StatusEscritura = New List(Of Integer)
            Me.Parametros = New List(Of ParametrosDaVenda)
            Me.FinanciamentoImobiliario = New VendasFinancImob
            Me.Fiancas = New List(Of FiancasDaVenda)
            Me.ConfiguracoesRecebiveis = New VendasConfRecebiveis
            Me.Historico = New HistoricoDaVenda
        End Sub

        ''' <summary>
        ''' Backing field for Inconsistencias. The property has no setter, so callers can add or
        ''' remove messages but cannot swap in another list. Dispose clears it.
        ''' </summary>
        Private _inconsistencias As List(Of String)
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        ''' <summary>
        ''' Form Unqualified writes each element name with no namespace prefix, which matches the
        ''' root's empty namespace. The same setting is repeated on every serialized property below.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Obra As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Numero As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContratoDeMedicao As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoVendedor As Integer?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CpfCnpjVendedor As String

        ''' <summary>
        ''' Sums Quantidade times Preco over all items, then subtracts the sum of
        ''' ValorComissaoDireta. For example, items (2, 100, commission 10) and (1, 50, commission
        ''' 0) give 250 − 10 = 240. An empty Itens gives 0, and Itens set to Nothing makes the query
        ''' throw. Quantidade is converted to Decimal so the product is done in Decimal. A property
        ''' with no setter is not written by XmlSerializer, so this value never appears in the XML.
        ''' </summary>
        Public ReadOnly Property ValorTotal As Decimal
            Get
                Return ((From totalVenda In Itens Select (CType(totalVenda.Quantidade, Decimal) * totalVenda.Preco)).Sum) - (From totalComissaoDireta In Itens Select totalComissaoDireta.ValorComissaoDireta).Sum
            End Get
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PercentualJurosAtraso As Double

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Multa As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Desconto As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Usuario As String

        ''' <summary>
        ''' DataType "date" writes only the calendar date, with no time part. The other Date?
        ''' properties marked the same way behave alike.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataDaVenda As Date?

        ''' <summary>
        ''' XmlSerializer writes enum values by their member names, so renaming a member of
        ''' StatusDaVenda changes the XML that is produced and accepted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property StatusVenda As EnumeradoresVenda.StatusDaVenda

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Acrescimo As Decimal

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ContinuarCobrandoJurosContratualAoAtrasarParcela As EnumeradoresVenda.SimNao

        ''' <summary>
        ''' Written as a StatusEscritura element holding one Codigo child per integer, for example
        ''' &lt;StatusEscritura&gt;&lt;Codigo&gt;3&lt;/Codigo&gt;&lt;/StatusEscritura&gt;.
        ''' IsNullable False means no xsi:nil items are written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        <System.Xml.Serialization.XmlArrayItemAttribute("Codigo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property StatusEscritura As List(Of Integer)

        ''' <summary>
        ''' Uses the same wrapper-and-Codigo layout as StatusEscritura, under a StatusCobranca
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        <System.Xml.Serialization.XmlArrayItemAttribute("Codigo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=False)>
        Public Property StatusCobranca As List(Of Integer)

        ''' <summary>
        ''' Like the other Short flags below, it is stored as a number rather than as the SimNao
        ''' enum used elsewhere in the class, so it is written as a digit in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PossuiReajusteAnual As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property GerarResiduo As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CarenciaAtraso As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property QuantidadeMesesRetroagirCorrecao As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataBaseResiduo As Date?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PossuiCorrecaoPorAtraso As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PossuiCorrecaoProRata As Short

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCessaoDeDireito As Date?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCancelamento As Date?

        ''' <summary>
        ''' A nullable Short, so the absence of a code is kept apart from a code of zero.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoDeDivulgacao As Short?

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoFinalidade As Short?

        ''' <summary>
        ''' Set by the caller. The constructor leaves it at the enum's default value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarTaxaDeBoleto As EnumeradoresVenda.SimNao

        ''' <summary>
        ''' Serialized as a date only, like the other Date? properties marked with DataType "date".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataDeCadastro As Date?
    End Class

End Namespace
