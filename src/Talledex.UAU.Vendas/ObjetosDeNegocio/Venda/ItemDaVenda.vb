' Represents one item of a sale and moves it between its XML-serialized properties and two item
' tables, ItensVenda and ItensRecebidas. RetornaInsert builds INSERT text for either or both
' tables from the current property values, and Excluir deletes the matching row from either or
' both by first loading it through repository classes. RetornarListaItensVenda runs a query over
' both tables joined to UnidadePer and builds a new instance per row, while the Carregar overloads
' fill an existing instance from one info record. EstaValido checks the properties through
' validation services and collects readable messages in Inconsistencias, which Dispose clears. The
' item percentage is held in the property on one scale and written to the column on another,
' converted on every write and read.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Text
Imports UAU.Vendas

Namespace ObjetosDeNegocio.Venda

    ''' <summary>
    ''' One sale item; the same instance serves as serialized data, as a source of SQL text and as a
    ''' validator of its own values.
    ''' </summary>
    Public Class ItemDaVenda
        Implements IDisposable

        ''' <summary>
        ''' Set once the managed cleanup has run, so later Dispose calls do nothing.
        ''' </summary>
        Private disposed As Boolean = False
        ''' <summary>
        ''' Runs the managed cleanup, then tells the garbage collector that no finalization is
        ''' needed for this instance.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only a call with disposing True clears the message list and sets the flag; a call with
        ''' False does nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    If _inconsistencias IsNot Nothing Then
                        _inconsistencias.Clear()
                    End If

                    Me.disposed = True
                End If
            End If
        End Sub
        ''' <summary>
        ''' Messages from the last EstaValido run; that method replaces the list with a new one, so
        ''' a reference taken earlier keeps the older messages.
        ''' </summary>
        Private _inconsistencias As New List(Of String)

        Private _CodigoProduto As Integer
        Private _CodigoPersonalizacao As Integer
        Private _Preco As Decimal
        Private _Quantidade As Decimal
        Private _Contrato As Integer
        Private _ValorComissaoDireta As Decimal
        Private _PercentualComissao As Decimal
        ''' <summary>
        ''' Kept on the scale produced by Converter1PercentualPara100 on load and turned back with
        ''' Converter100PercentualPara1 before being written to PorcentItem.
        ''' </summary>
        Private _PercentualDoItem As Double
        ''' <summary>
        ''' Stored as text and written between quotes in the inserts; EstaValido rejects it when
        ''' null or empty.
        ''' </summary>
        Private _NumeroItem As String

        ''' <summary>
        ''' Among these three, only CodEmpresaOriginal is filled in this class, by
        ''' CarregarItemDaVenda; none of them is written by the inserts.
        ''' </summary>
        Private _CodPersonalizacaoOriginal As Integer
        Private _CodProdutoOriginal As Integer
        Private _CodEmpresaOriginal As Integer

#Region "Campos para a tratativa das Tags de Integração do Dimob"
        ''' <summary>
        ''' Written to UnicoItemDimob in both inserts but not read back by CarregarItemDaVenda or
        ''' either Carregar, so loaded items keep 0 here.
        ''' </summary>
        Private _UnicoItemDimob As Decimal
#End Region

        ''' <summary>
        ''' Filled from UnidadePer.Vendido_unid by CarregarItemDaVenda, with 0 when that column is
        ''' Null.
        ''' </summary>
        Private _VendidoUnidOrg As Short

        ''' <summary>
        ''' Returns the live list itself, so callers see messages added by a later EstaValido only
        ''' if they read the property again.
        ''' </summary>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        ''' <summary>
        ''' Unqualified form makes the serializer write the element without a namespace prefix; the
        ''' same attribute is used on the other serialized properties.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoProduto As Integer
            Get
                Return _CodigoProduto
            End Get
            Set(ByVal value As Integer)
                _CodigoProduto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property CodigoPersonalizacao As Integer
            Get
                Return _CodigoPersonalizacao
            End Get
            Set(ByVal value As Integer)
                _CodigoPersonalizacao = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Preco As Decimal
            Get
                Return _Preco
            End Get
            Set(ByVal value As Decimal)
                _Preco = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Quantidade As Decimal
            Get
                Return _Quantidade
            End Get
            Set(ByVal value As Decimal)
                _Quantidade = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Contrato As Integer
            Get
                Return _Contrato
            End Get
            Set(ByVal value As Integer)
                _Contrato = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorComissaoDireta As Decimal
            Get
                Return _ValorComissaoDireta
            End Get
            Set(ByVal value As Decimal)
                _ValorComissaoDireta = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property PercentualComissao As Decimal
            Get
                Return _PercentualComissao
            End Get
            Set(ByVal value As Decimal)
                _PercentualComissao = value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML serialization, unlike the other numeric fields.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property PercentualDoItem As Double
            Get
                Return _PercentualDoItem
            End Get
            Set(ByVal value As Double)
                _PercentualDoItem = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroItem As String
            Get
                Return _NumeroItem
            End Get
            Set(ByVal value As String)
                _NumeroItem = value
            End Set
        End Property

        ''' <summary>
        ''' The matching Specified property returns False, which keeps this value out of serialized
        ''' XML; the same holds for CodProdutoOriginal and CodEmpresaOriginal.
        ''' </summary>
        Public Property CodPersonalizacaoOriginal As Integer
            Get
                Return _CodPersonalizacaoOriginal
            End Get
            Set(ByVal value As Integer)
                _CodPersonalizacaoOriginal = value
            End Set
        End Property

        Public Property CodProdutoOriginal As Integer
            Get
                Return _CodProdutoOriginal
            End Get
            Set(ByVal value As Integer)
                _CodProdutoOriginal = value
            End Set
        End Property

        Public Property CodEmpresaOriginal As Integer
            Get
                Return _CodEmpresaOriginal
            End Get
            Set(ByVal value As Integer)
                _CodEmpresaOriginal = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property UnicoItemDimob As Decimal
            Get
                Return _UnicoItemDimob
            End Get
            Set(ByVal value As Decimal)
                _UnicoItemDimob = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property VendidoUnidOrg As Short
            Get
                Return _VendidoUnidOrg
            End Get
            Set(ByVal value As Short)
                _VendidoUnidOrg = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer treats a Boolean named after a member plus "Specified" as a switch for
        ''' that member; since each of these always returns False, the named member is never
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property PercentualDoItemSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property CodPersonalizacaoOriginalSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property CodProdutoOriginalSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property CodEmpresaOriginalSpecified As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Parameterless constructor needed by XmlSerializer and by the object initializer in
        ''' CarregarItemDaVenda.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Doubles each single quote so the value stays inside one SQL string literal, e.g. a value
        ''' with one apostrophe gets two; Nothing comes back as Nothing instead of throwing.
        ''' </summary>
        Private Shared Function EscaparAspas(ByVal valor As String) As String
            If valor Is Nothing Then
                Return Nothing
            End If

            Return valor.Replace("'", "''")
        End Function

        ''' <summary>
        ''' Builds one INSERT into ItensVenda from this item's properties plus the sale key passed
        ''' in; the statement ends with a semicolon so it can be joined with the ItensRecebidas
        ''' insert in one batch.
        ''' </summary>
        Private Function RetornaInsertAReceber(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer) As StringBuilder
            Dim sql = New StringBuilder()

            Try
                sql.AppendLine("INSERT INTO ItensVenda ")
                sql.AppendLine(" ( ")
                sql.AppendLine("   Empresa_itv ")
                sql.AppendLine(" , Obra_Itv ")
                sql.AppendLine(" , NumVend_Itv ")
                sql.AppendLine(" , Produto_Itv ")
                sql.AppendLine(" , CodPerson_Itv ")
                sql.AppendLine(" , Qtde_Itv ")
                sql.AppendLine(" , Contrato_Itv ")
                sql.AppendLine(" , Item_Itv ")
                sql.AppendLine(" , ValComissaoDir_Itv ")
                sql.AppendLine(" , PorcentComissao_itv ")
                sql.AppendLine(" , PorcentItem_itv ")
                sql.AppendLine(" , PrecoProc_Itv ")
                sql.AppendLine(" , UnicoItemDimob_itv ")
                sql.AppendLine(" ) ")
                sql.AppendLine("VALUES ")
                sql.AppendLine(" ( ")
                ' Numeric values go in unquoted, text values go in quoted and passed through
                ' EscaparAspas.
                sql.AppendFormat("    {0} ", empresa)
                sql.AppendFormat(" , '{0}'", EscaparAspas(obra))
                sql.AppendFormat(" ,  {0} ", numeroVenda)
                sql.AppendFormat(" ,  {0} ", CodigoProduto)
                sql.AppendFormat(" ,  {0} ", CodigoPersonalizacao)
                ' ToString uses the current culture, so in a culture with a comma decimal
                ' separator a quantity of 2,5 would be written as 2,5; the Replace turns it into
                ' 2.5, which SQL reads as one number.
                sql.AppendFormat(" ,  {0} ", Quantidade.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", Contrato)
                sql.AppendFormat(" , '{0}'", EscaparAspas(NumeroItem))
                sql.AppendFormat(" ,  {0} ", ValorComissaoDireta.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", PercentualComissao.ToString().Replace(",", "."))
                ' The percentage is converted back to the stored scale, rounded by FormatNumber to
                ' 6 decimal places, and given a dot as decimal separator like the other numbers.
                sql.AppendFormat(" ,  {0} ", FormatNumber(Utilitarios.Funcoes.Converter100PercentualPara1(PercentualDoItem), 6).ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", Preco.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", UnicoItemDimob.ToString().Replace(",", "."))
                sql.AppendLine(" );")
            Catch ex As Exception
                Throw
            End Try

            Return sql
        End Function

        ''' <summary>
        ''' Same values and order as RetornaInsertAReceber, aimed at ItensRecebidas and its _Itr
        ''' columns.
        ''' </summary>
        Private Function RetornaInsertRecebido(ByVal empresa As Short, ByVal obra As String, ByVal numeroVenda As Integer) As StringBuilder
            Dim sql = New StringBuilder()

            Try
                sql.AppendLine("INSERT INTO ItensRecebidas ")
                sql.AppendLine(" ( ")
                sql.AppendLine("   Empresa_itr ")
                sql.AppendLine(" , Obra_Itr ")
                sql.AppendLine(" , NumVend_Itr ")
                sql.AppendLine(" , Produto_Itr ")
                sql.AppendLine(" , CodPerson_Itr ")
                sql.AppendLine(" , Qtde_Itr ")
                sql.AppendLine(" , Contrato_Itr ")
                sql.AppendLine(" , Item_Itr ")
                sql.AppendLine(" , ValComissaoDir_itr ")
                sql.AppendLine(" , PorcentComissao_itr ")
                sql.AppendLine(" , PorcentItem_itr ")
                sql.AppendLine(" , PrecoProc_Itr ")
                sql.AppendLine(" , UnicoItemDimob_itr ")
                sql.AppendLine(" ) ")
                sql.AppendLine("VALUES ")
                sql.AppendLine(" ( ")
                sql.AppendFormat("    {0} ", empresa)
                sql.AppendFormat(" , '{0}'", EscaparAspas(obra))
                sql.AppendFormat(" ,  {0} ", numeroVenda)
                sql.AppendFormat(" ,  {0} ", CodigoProduto)
                sql.AppendFormat(" ,  {0} ", CodigoPersonalizacao)
                sql.AppendFormat(" ,  {0} ", Quantidade.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", Contrato)
                sql.AppendFormat(" , '{0}'", EscaparAspas(NumeroItem))
                sql.AppendFormat(" ,  {0} ", ValorComissaoDireta.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", PercentualComissao.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", FormatNumber(Utilitarios.Funcoes.Converter100PercentualPara1(PercentualDoItem), 6).ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", Preco.ToString().Replace(",", "."))
                sql.AppendFormat(" ,  {0} ", UnicoItemDimob.ToString().Replace(",", "."))
                sql.AppendLine(" ); ")

            Catch ex As Exception
                Throw
            End Try

            Return sql
        End Function

        ''' <summary>
        ''' Returns an empty builder when both flags are False; the caller decides which tables
        ''' receive the item.
        ''' </summary>
        Public Function RetornaInsert(ByVal empresa As Short,
                                      ByVal obra As String,
                                      ByVal numeroVenda As Integer,
                                      ByVal deveGravarEmReceber As Boolean,
                                      ByVal deveGravarEmRecebidas As Boolean) As StringBuilder
            Dim sql = New StringBuilder()

            Try
                ' When both flags are set, the ItensVenda insert comes first in the returned text.
                If deveGravarEmReceber Then
                    sql.Append(RetornaInsertAReceber(empresa, obra, numeroVenda))
                End If

                If deveGravarEmRecebidas Then
                    sql.Append(RetornaInsertRecebido(empresa, obra, numeroVenda))
                End If

            Catch ex As Exception
                Throw
            End Try

            Return sql
        End Function

        ''' <summary>
        ''' Looks up the row by this item's personalization and product plus the sale key given, and
        ''' deletes it only if the lookup returns True; a missing row is ignored without error.
        ''' </summary>
        Private Sub ExcluirItemReceber(ByVal empresa As Short,
                                       ByVal obra As String,
                                       ByVal numeroVenda As Integer)

            Dim cItensVenda = New Repositorio.ItensVenda
            Dim dadosItem As New Repositorio.ItensVendaInfo
            Dim ret As Boolean

            ' CodigoProduto and CodigoPersonalizacao must already be set, for example by Carregar,
            ' or the lookup uses their defaults of 0.
            ret = cItensVenda.LoadByPrimaryKey(CodigoPersonalizacao, empresa, numeroVenda, obra, CodigoProduto)

            If ret Then

                dadosItem = cItensVenda.GetInfoData
                cItensVenda.Delete(dadosItem)

            End If
        End Sub

        ''' <summary>
        ''' Same lookup-then-delete as ExcluirItemReceber, through the ItensRecebidas repository.
        ''' </summary>
        Private Sub ExcluirItemRecebido(ByVal empresa As Short,
                                       ByVal obra As String,
                                       ByVal numeroVenda As Integer)

            Dim cItensRecebidos = New Repositorio.ItensRecebidas
            Dim dadosItem As New Repositorio.ItensRecebidasInfo
            Dim ret As Boolean

            ret = cItensRecebidos.LoadByPrimaryKey(CodigoPersonalizacao, empresa, numeroVenda, obra, CodigoProduto)

            If ret Then

                dadosItem = cItensRecebidos.GetInfoData
                cItensRecebidos.Delete(dadosItem)

            End If
        End Sub

        ''' <summary>
        ''' Either or both tables can be targeted; with both flags set the ItensVenda row is deleted
        ''' first, and an error there stops the second delete.
        ''' </summary>
        Public Sub Excluir(ByVal empresa As Short,
                           ByVal obra As String,
                           ByVal numeroVenda As Integer,
                           ByVal excluirDeItemReceber As Boolean,
                           ByVal excluirDeItemRecebido As Boolean)
            Try
                If excluirDeItemReceber Then
                    ExcluirItemReceber(empresa, obra, numeroVenda)
                End If

                If excluirDeItemRecebido Then
                    ExcluirItemRecebido(empresa, obra, numeroVenda)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the text of a query that returns every item of one sale from both item tables
        ''' together with the unit's Vendido_unid value.
        ''' </summary>
        Private Function ConsultaItensVendaPorVenda(ByVal empresa As Short,
                                                    ByVal obra As String,
                                                    ByVal numeroDaVenda As Integer) As String

            Dim comandoSql As String

            Try


                ' UNION merges rows from both tables and drops rows that are identical in both;
                ' the inner join to UnidadePer by company, product and personalization means an
                ' item with no matching unit row is not returned. The derived table has no
                ' UnicoItemDimob column.
                comandoSql =
$"
DECLARE @Empresa       AS SMALLINT      ; SET @Empresa      =  {empresa}                ;
DECLARE @Obra          AS VARCHAR(5)    ; SET @Obra         = '{EscaparAspas(obra)}'                  ;
DECLARE @NumVenda      AS INT           ; SET @NumVenda     =  {numeroDaVenda}          ;

SELECT ItensVenda.*, UnidadePer.Vendido_unid
FROM UnidadePer
INNER JOIN (
           SELECT  ItensVenda.Empresa_itv, ItensVenda.Obra_Itv, ItensVenda.NumVend_Itv, ItensVenda.Produto_Itv, ItensVenda.CodPerson_Itv, ItensVenda.Qtde_Itv, ItensVenda.Contrato_Itv, ItensVenda.Item_Itv, ItensVenda.ValComissaoDir_Itv
		      , ItensVenda.PorcentComissao_itv, ItensVenda.PorcentItem_itv, ItensVenda.PrecoProc_Itv
		   FROM ItensVenda
		   UNION
		   SELECT ItensRecebidas.Empresa_itr, ItensRecebidas.Obra_Itr, ItensRecebidas.NumVend_Itr, ItensRecebidas.Produto_Itr, ItensRecebidas.CodPerson_Itr, ItensRecebidas.Qtde_Itr, ItensRecebidas.Contrato_Itr, ItensRecebidas.Item_Itr, ItensRecebidas.ValComissaoDir_itr
		     , ItensRecebidas.PorcentComissao_itr, ItensRecebidas.PorcentItem_itr, ItensRecebidas.PrecoProc_Itr
		   FROM ItensRecebidas
          ) AS ItensVenda
   ON  ItensVenda.Empresa_itv   = UnidadePer.Empresa_unid
   AND ItensVenda.Produto_Itv   = UnidadePer.Prod_unid
   AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid
WHERE  ItensVenda.Empresa_itv   = @Empresa
   AND ItensVenda.Obra_Itv      = @Obra
   AND ItensVenda.NumVend_Itv   = @NumVenda;
"
            Catch ex As Exception
                ' An error while building the text yields an empty string rather than an
                ' exception.
                Return String.Empty
            End Try

            Return comandoSql
        End Function

        ''' <summary>
        ''' Reads the current row of the open result. Vendido_unid exists only in rows from
        ''' ConsultaItensVendaPorVenda. A Null Vendido_unid is read as 0; any other error is passed
        ''' on to the caller.
        ''' </summary>
        Private Function CarregarItemDaVenda(ByVal ger As Repositorio.ItensVenda) As ItemDaVenda
            Dim item As ItemDaVenda

            Try
                ' Reads the repository's current row; the caller moves to the next row. Neither
                ' Contrato nor CodEmpresaOriginal is checked here, and the Original product and
                ' personalization codes stay 0.
                item = New ItemDaVenda With {.CodEmpresaOriginal = ger.Empresa_itv,
                                             .CodigoProduto = ger.Produto_Itv,
                                             .CodigoPersonalizacao = ger.CodPerson_Itv,
                                             .Quantidade = ger.Qtde_Itv,
                                             .Contrato = ger.Contrato_Itv,
                                             .NumeroItem = ger.Item_Itv,
                                             .ValorComissaoDireta = ger.ValComissaoDir_Itv,
                                             .PercentualComissao = ger.PorcentComissao_itv,
                                             .PercentualDoItem = Utilitarios.Funcoes.Converter1PercentualPara100(ger.PorcentItem_itv),
                                             .Preco = ger.PrecoProc_Itv,
                                             .VendidoUnidOrg = If(IsDBNull(ger.DefaultView.Fields("Vendido_unid").Value), 0S, CShort(ger.DefaultView.Fields("Vendido_unid").Value))}

            Catch ex As Exception
                Throw
            End Try

            Return item
        End Function

        ''' <summary>
        ''' Any error is passed on to the caller.
        ''' </summary>
        Public Function RetornarListaItensVenda(ByVal empresa As Short,
                                                ByVal obra As String,
                                                ByVal numeroDaVenda As Integer) As List(Of ItemDaVenda)

            Dim listaDeItens As List(Of ItemDaVenda)

            Try
                Dim cItensVenda = New Repositorio.ItensVenda
                Dim comandoSql As String
                ' Passed as Nothing because all values are already placed in the SQL text.
                Dim dt As ListDictionary = Nothing

                listaDeItens = New List(Of ItemDaVenda)
                comandoSql = ConsultaItensVendaPorVenda(empresa, obra, numeroDaVenda)

                ' A False result from the load leaves the list empty, so a sale with no rows gives
                ' an empty list rather than Nothing.
                If cItensVenda.LoadFromSqlRepository(comandoSql, dt) Then
                    ' One new item per row: CarregarItemDaVenda reads the current row and MoveNext
                    ' advances until EOF.
                    While Not cItensVenda.DefaultView.EOF

                        listaDeItens.Add(CarregarItemDaVenda(cItensVenda))
                        cItensVenda.MoveNext()
                    End While
                End If

            Catch ex As Exception
                Throw
            End Try

            Return listaDeItens
        End Function

        ''' <summary>
        ''' Copies one ItensVenda record into this instance; unlike CarregarItemDaVenda it leaves
        ''' CodEmpresaOriginal, VendidoUnidOrg and UnicoItemDimob as they were.
        ''' </summary>
        Public Sub Carregar(ByVal dadosDoItem As Repositorio.ItensVendaInfo)
            Try
                CodigoProduto = dadosDoItem.Produto_Itv
                CodigoPersonalizacao = dadosDoItem.CodPerson_Itv
                Quantidade = dadosDoItem.Qtde_Itv
                Contrato = dadosDoItem.Contrato_Itv
                NumeroItem = dadosDoItem.Item_Itv
                ValorComissaoDireta = dadosDoItem.ValComissaoDir_Itv
                PercentualComissao = dadosDoItem.PorcentComissao_itv
                PercentualDoItem = Utilitarios.Funcoes.Converter1PercentualPara100(dadosDoItem.PorcentItem_itv)
                Preco = dadosDoItem.PrecoProc_Itv

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same copy as the ItensVendaInfo overload, from an ItensRecebidas record and its _Itr
        ''' fields.
        ''' </summary>
        Public Sub Carregar(ByVal dadosDoItem As Repositorio.ItensRecebidasInfo)
            Try
                CodigoProduto = dadosDoItem.Produto_Itr
                CodigoPersonalizacao = dadosDoItem.CodPerson_Itr
                Quantidade = dadosDoItem.Qtde_Itr
                Contrato = dadosDoItem.Contrato_Itr
                NumeroItem = dadosDoItem.Item_Itr
                ValorComissaoDireta = dadosDoItem.ValComissaoDir_itr
                PercentualComissao = dadosDoItem.PorcentComissao_itr
                PercentualDoItem = Utilitarios.Funcoes.Converter1PercentualPara100(dadosDoItem.PorcentItem_itr)
                Preco = dadosDoItem.PrecoProc_Itr

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Runs every rule rather than stopping at the first failure, so one call can leave several
        ''' messages; returns False when any rule added a message or the negative-VP check failed.
        ''' Note that it can also change the personalization status in the database.
        ''' </summary>
        Public Function EstaValido(empresa As Short, obra As String, tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda, StatusVenda As Enumeradores.EnumeradoresVenda.StatusDaVenda, listaVpsNegativas As List(Of Repositorio.PlanVenInfo), OrigemImportacao As Boolean) As Boolean
            Dim dadosEhValido = True
            Dim validacoes = New Validacoes.ValidacoesDaVenda
            Dim validacoesGerais = New Validacoes.ValidacoesGerais

            Try
                ' A fresh list for each run, so messages never carry over from an earlier call.
                _inconsistencias = New List(Of String)

                If Not validacoes.ProdutoExiste(CodigoProduto) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O produto informado não está cadastrado no sistema.")
                End If

                ' With personalization -1 or -99 all personalization checks are skipped and only
                ' the product, contract and value rules below apply.
                If CodigoPersonalizacao <> -1 And CodigoPersonalizacao <> -99 Then

                    If Not validacoes.PersonalizacaoExiste(empresa, CodigoProduto, CodigoPersonalizacao) Then
                        dadosEhValido = False
                        _inconsistencias.Add("    - A personalização informada não está cadastrada no sistema.")

                    Else
                        If Not validacoes.PersonalizacaoEstaComObraCerta(empresa, obra, CodigoProduto, CodigoPersonalizacao) Then
                            dadosEhValido = False
                            _inconsistencias.Add("    - A personalização informada não pertence à obra [" & obra & "].")

                        Else

                            ' Sales that are Cancelada or EmAcerto skip the availability, Dação
                            ' and sellable checks but still get the contract-type check below.
                            If StatusVenda <> Enumeradores.EnumeradoresVenda.StatusDaVenda.Cancelada And
                               StatusVenda <> Enumeradores.EnumeradoresVenda.StatusDaVenda.EmAcerto Then

                                If Not validacoes.PersonalizacaoEstaDisponivel(empresa, CodigoProduto, CodigoPersonalizacao, OrigemImportacao) Then
                                    dadosEhValido = False
                                    _inconsistencias.Add("    - A personalização informada já foi vendida.")
                                Else
                                    ' When the personalization is available, validation itself
                                    ' marks it EmVenda; this happens even if a later rule makes
                                    ' the item invalid.
                                    validacoes.DefineStatusDaPersonalizacao(empresa, CodigoProduto, CodigoPersonalizacao,
                                                                            Enumeradores.EnumeradoresVenda.StatusDaPersonalizacao.EmVenda)
                                End If

                                ' Runs even when the availability check above failed, so both
                                ' messages can appear together.
                                If validacoes.PersonalizacaoDacao(empresa, CodigoProduto, CodigoPersonalizacao) Then
                                    dadosEhValido = False
                                    _inconsistencias.Add("    - A personalização informada está em Dação.")
                                    _inconsistencias.Add("      Vendas de unidades do tipo Dação, podem ser geradas somente pelo assistente de venda, assistente de venda detalhado e assistente de venda rápido.")
                                End If

                                If Not validacoes.PersonalizacaoPodeSerVendida(empresa, CodigoProduto, CodigoPersonalizacao) Then
                                    dadosEhValido = False
                                    _inconsistencias.Add("    - A personalização informada faz parte de uma venda ativa, ou tem manutenção pendente, ou está com status travado (fora de venda, suspenso, etc).")
                                End If

                            End If

                            ' Reached only when the personalization exists and belongs to the
                            ' obra, whatever the sale status.
                            If Not validacoes.PersonalizacaoEstaComContratoCorreto(empresa, CodigoProduto, CodigoPersonalizacao, tipoDeVenda) Then
                                dadosEhValido = False
                                _inconsistencias.Add("    - O tipo de contrato informado na personalização é diferente do tipo de contrato da venda.")
                            End If
                        End If
                    End If
                End If

                ' Contrato is converted to Decimal only to fit the shared ValorMaiorQueZero check.
                If Not validacoes.ValorMaiorQueZero(CDec(Contrato)) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O contrato de planejamento do item da venda não foi informado.")
                End If

                If String.IsNullOrEmpty(NumeroItem) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O número do produto planejado do item da venda não foi informado.")
                End If

                ' Preco goes through three separate checks (range, two decimal places,
                ' ValorMaiorQueZero), each adding its own message.
                If Not validacoesGerais.EstaNoIntervaloDeValores(Preco) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O preço do item da venda é inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacoesGerais.ValidarQuantidadeDeCasasDecimais(Preco, 2) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O preço do item da venda deve ter apenas 2 casas decimais.")
                End If

                If Not validacoes.ValorMaiorQueZero(Preco) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O preço do item da venda deve ser maior ou igual a 0.")
                End If

                If Not validacoesGerais.EstaNoIntervaloDeValores(Quantidade) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - A quantidade do item da venda inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacoesGerais.EstaNoIntervaloDeValores(ValorComissaoDireta) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O valor da comissão direta do item inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                End If

                If Not validacoes.ValorMaiorQueZero(Quantidade) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - A quantidade do item da venda deve ser maior ou igual a 0.")
                End If

                ' When ValorMaiorQueZero accepts the direct commission, its decimals and its
                ' pairing with PercentualComissao are checked; otherwise only 0 passes and any
                ' other value gives the invalid-value message.
                If validacoes.ValorMaiorQueZero(ValorComissaoDireta) Then
                    If Not validacoesGerais.ValidarQuantidadeDeCasasDecimais(ValorComissaoDireta, 2) Then
                        dadosEhValido = False
                        _inconsistencias.Add("    - O valor da comissão direta do item deve ter apenas 2 casas decimais.")
                    End If

                    If Not validacoes.PercentualDeComissaoEValorComissaoDoItemEstaoValidos(ValorComissaoDireta, PercentualComissao) Then
                        dadosEhValido = False
                        _inconsistencias.Add("    - Quando o valor da comissão direta do item é informado, o percentual de comissão do item deve ser maior que zero.")
                    End If

                Else
                    If ValorComissaoDireta <> 0 Then
                        dadosEhValido = False
                        _inconsistencias.Add("    - O valor da comissão direta do item da venda é inválido (Negativo ou maior que o limite máximo).")
                    End If

                End If

                ' Checked for every item, whether or not a direct commission value was given.
                If Not validacoes.PercentualDeComissaoDaPersonalizacaoEstaValido(PercentualComissao) Then
                    dadosEhValido = False
                    _inconsistencias.Add("    - O percentual da comissão do item da venda deve ser maior ou igual a 0 e menor que 100%.")
                End If

                ' No message is added here; the shared message list is handed to the call together
                ' with listaVpsNegativas, and only its Boolean result changes the outcome.
                If validacoes.ContratoDoProdutoPossuiVpsNegativas(empresa, obra, CodigoProduto, Contrato, listaVpsNegativas, _inconsistencias) Then
                    dadosEhValido = False
                End If

            Catch ex As Exception
                Throw
            End Try

            ' True only if no rule above set the flag to False.
            Return dadosEhValido
        End Function

    End Class

End Namespace
