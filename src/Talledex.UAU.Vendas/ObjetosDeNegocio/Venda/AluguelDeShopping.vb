' Holds the shop-rental details of a sale (activity code, contract type, rent base, store
' dimensions, location, rent percentage, revenue type and FPP values), exposed as properties
' serialized to XML with unqualified element names. Values arrive either by setting the properties
' directly or through Consultar, which loads the VendaShopping row for a company, Obra and sale
' number and copies it in through Carregar. EstaValido checks the current values and rebuilds the
' Inconsistencias list. RetornaInsert turns the same values into an INSERT statement for
' VendaShopping. Excluir removes the row for that key.
#Region " Imports "

Imports System.Xml.Serialization
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Validacoes

#End Region

Namespace ObjetosDeNegocio.Venda

#Region " Classe "

Public Class AluguelDeShopping
    Implements IDisposable

    ''' <summary>
    ''' Becomes True only when Dispose(True) runs, so the list is cleared at most once.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Created in the constructor and replaced by a new list on every EstaValido call, so a
    ''' reference taken earlier from Inconsistencias keeps the older messages.
    ''' </summary>
    Private _inconsistencias As List(Of String)

    Private _CodigoAtividade As String
    Private _TipoDeContrato As TipoDeContratoDeAluguelShopping
    Private _BaseAluguelPercentual As BaseAluguelPercentual
    Private _Area As Decimal
    Private _Frente As Decimal
    Private _Profundidade As Decimal
    Private _CodigoLocalizacao As Int32
    Private _PercentualAluguel As Decimal
    Private _TipoDeReceita As TipoDeReceitaAluguelShopping
    Private _ValorBaseFPP As Decimal
    Private _PercentualFPP As Decimal

#Region " Construtores "

    ''' <summary>
    ''' Only the disposing path does work. A call with False leaves disposed unset, so a later
    ''' Dispose() still clears the list.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                If _inconsistencias IsNot Nothing Then _inconsistencias.Clear()
                disposed = True
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clears the inconsistency list and then stops finalization, since there is nothing left
        ' for a finalizer to release.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Construtor padrão
    ''' </summary>
    Public Sub New()
        ' Built here so Inconsistencias is never Nothing before the first EstaValido call.
        _inconsistencias = New List(Of String)()
    End Sub

#End Region

#Region " Propriedades "

    ''' <summary>
    ''' Returns the live list rather than a copy, so callers that add or remove items change what
    ''' this object holds. It contains the messages from the most recent EstaValido run.
    ''' </summary>
    Public ReadOnly Property Inconsistencias() As List(Of String)
        Get
            Return _inconsistencias
        End Get
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property CodigoAtividade() As String
        Get
            Return _CodigoAtividade
        End Get
        Set(value As String)
            _CodigoAtividade = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property TipoDeContrato() As TipoDeContratoDeAluguelShopping
        Get
            Return _TipoDeContrato
        End Get
        Set(value As TipoDeContratoDeAluguelShopping)
            _TipoDeContrato = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property BaseAluguelPercentual() As BaseAluguelPercentual
        Get
            Return _BaseAluguelPercentual
        End Get
        Set(value As BaseAluguelPercentual)
            _BaseAluguelPercentual = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property Area() As Decimal
        Get
            Return _Area
        End Get
        Set(value As Decimal)
            _Area = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property Frente() As Decimal
        Get
            Return _Frente
        End Get
        Set(value As Decimal)
            _Frente = value

        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property Profundidade() As Decimal
        Get
            Return _Profundidade
        End Get
        Set(value As Decimal)
            _Profundidade = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property CodigoLocalizacao() As Int32
        Get
            Return _CodigoLocalizacao
        End Get
        Set(value As Int32)
            _CodigoLocalizacao = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property PercentualAluguel() As Decimal
        Get
            Return _PercentualAluguel
        End Get
        Set(value As Decimal)
            _PercentualAluguel = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property TipoDeReceita() As TipoDeReceitaAluguelShopping
        Get
            Return _TipoDeReceita
        End Get
        Set(value As TipoDeReceitaAluguelShopping)
            _TipoDeReceita = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property ValorBaseFPP() As Decimal
        Get
            Return _ValorBaseFPP
        End Get
        Set(value As Decimal)
            _ValorBaseFPP = value
        End Set
    End Property

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Property PercentualFPP() As Decimal
        Get
            Return _PercentualFPP
        End Get
        Set(value As Decimal)
            _PercentualFPP = value
        End Set
    End Property

#End Region

#Region " ObrigaF "

    ''' <summary>
    ''' XmlSerializer checks a public Boolean named after a member plus "Specified" to decide
    ''' whether to write that member. Returning False keeps Inconsistencias out of the XML, and
    ''' XmlIgnore keeps this flag itself out.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property InconsistenciasSpecified() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Builds the SQL as text and does not run it; the caller executes the returned builder. Each
    ''' value in VALUES must stay in the same position as its column in the column list. Decimals
    ''' use the current culture's ToString and then turn commas into dots, so an Area of 12,5 under
    ''' a comma-decimal culture is written as 12.5.
    ''' </summary>
    Public Function RetornaInsert(Empresa As Int16, Obra As String, NumeroVenda As Int32) As System.Text.StringBuilder
        Dim strSql As New System.Text.StringBuilder
        Try

            strSql.AppendLine("INSERT INTO VendaShopping ")
            strSql.AppendLine("( ")
            strSql.AppendLine(" Empresa_vsh ")
            strSql.AppendLine(", Obra_vsh ")
            strSql.AppendLine(", NumVend_vsh ")
            strSql.AppendLine(", CodAtividade_vsh ")
            strSql.AppendLine(", ContratoCto_vsh ")
            strSql.AppendLine(", BaseAluguelPercentual_vsh ")
            strSql.AppendLine(", Area_vsh ")
            strSql.AppendLine(", Frente_vsh ")
            strSql.AppendLine(", Profundidade_vsh ")
            strSql.AppendLine(", NumLocal_vsh ")
            strSql.AppendLine(", AluguelPercent_vsh ")
            strSql.AppendLine(", TipoReceitaInformada_vsh ")
            strSql.AppendLine(", ValBaseFPP_vsh ")
            strSql.AppendLine(", ValBaseCRD_vsh ")
            strSql.AppendLine(", ValPercenFPP_vsh ")
            strSql.AppendLine(") ")
            strSql.AppendLine("VALUES ")
            strSql.AppendLine("( ")
            strSql.AppendFormat("   {0} ", Empresa)
            ' Single quotes are doubled to stay inside the SQL literal: an Obra of O'B becomes
            ' 'O''B'.
            strSql.AppendFormat(", '{0}'", Replace(Obra, "'", "''"))
            strSql.AppendFormat(",  {0} ", NumeroVenda)
            ' CodigoAtividade gets the same quote doubling as Obra, because it is also written as
            ' a quoted literal.
            strSql.AppendFormat(", '{0}'", Replace(Me.CodigoAtividade, "'", "''"))
            ' Enum values are written as their underlying integer, so the column stores the number
            ' rather than the member name.
            strSql.AppendFormat(",  {0} ", CType(Me.TipoDeContrato, Integer) & "")
            strSql.AppendFormat(",  {0} ", CType(Me.BaseAluguelPercentual, Integer) & "")
            strSql.AppendFormat(",  {0} ", Me.Area.ToString().Replace(",", "."))
            strSql.AppendFormat(",  {0} ", Me.Frente.ToString().Replace(",", "."))
            strSql.AppendFormat(",  {0} ", Me.Profundidade.ToString().Replace(",", "."))
            strSql.AppendFormat(",  {0} ", Me.CodigoLocalizacao)
            strSql.AppendFormat(",  {0} ", Me.PercentualAluguel.ToString().Replace(",", "."))
            strSql.AppendFormat(",  {0} ", CType(Me.TipoDeReceita, Integer) & "")
            strSql.AppendFormat(",  {0} ", Me.ValorBaseFPP.ToString().Replace(",", "."))
            ' ValBaseCRD_vsh is always inserted as 0; no property of this class feeds it.
            strSql.AppendFormat(",  {0} ", 0)
            strSql.AppendFormat(",  {0} ", Me.PercentualFPP.ToString().Replace(",", "."))
            strSql.AppendFormat("); ")

            Return strSql

        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace; the other methods follow the
            ' same pattern.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui os dados da tabela de aluguel de Shopping
    ''' </summary>
    Public Sub Excluir(Empresa As Int16, Obra As String, NumeroVenda As Int32)
        ' Deletes the VendaShopping row for the given key. Note the key order passed to
        ' LoadByPrimaryKey is company, sale number, then Obra, unlike this method's parameter
        ' order.
        Dim daoVendaShopping As New vendaShopping
        Dim infovendaShopping As New vendaShoppingInfo
        Try
            daoVendaShopping.LoadByPrimaryKey(Empresa, NumeroVenda, Obra)

            ' When no row matches, nothing is deleted and no error is raised.
            If daoVendaShopping.RowCount > 0 Then
                infovendaShopping = daoVendaShopping.GetInfoData

                daoVendaShopping.Delete(infovendaShopping)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Realiza a consulta dos dados de um aluguel de shopping
    ''' </summary>
    Public Function Consultar(empresa As Int16, obra As String, numeroDaVenda As Int32) As Boolean
        Dim daoVendaShopping As New vendaShopping
        Try

            ' On a miss this returns False and leaves every property with its previous value.
            If daoVendaShopping.LoadByPrimaryKey(empresa, numeroDaVenda, obra) Then
                Carregar(daoVendaShopping.GetInfoData)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carrega os dados de um aluguel de shopping
    ''' </summary>
    Public Sub Carregar(dadosAluguelDeShopping As vendaShoppingInfo)
        ' Copies the loaded row field by field into the properties. It does not touch
        ' Inconsistencias and does not read ValBaseCRD_vsh.
        Try
            CodigoAtividade = dadosAluguelDeShopping.CodAtividade_vsh
            ' The stored column value is assigned to the enum-typed property through conversion.
            ' TipoDeReceita and BaseAluguelPercentual below are handled the same way.
            TipoDeContrato = dadosAluguelDeShopping.ContratoCto_vsh
            BaseAluguelPercentual = dadosAluguelDeShopping.BaseAluguelPercentual_vsh
            Area = dadosAluguelDeShopping.Area_vsh
            Frente = dadosAluguelDeShopping.Frente_vsh
            Profundidade = dadosAluguelDeShopping.Profundidade_vsh
            CodigoLocalizacao = dadosAluguelDeShopping.NumLocal_vsh
            PercentualAluguel = dadosAluguelDeShopping.AluguelPercent_vsh
            TipoDeReceita = dadosAluguelDeShopping.TipoReceitaInformada_vsh
            ValorBaseFPP = dadosAluguelDeShopping.ValBaseFPP_vsh
            PercentualFPP = dadosAluguelDeShopping.ValPercenFPP_vsh
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se os dados de um aluguel de shopping são válidos
    ''' </summary>
    Public Function EstaValido(empresa As Int16) As Boolean
        ' Every check runs even after one fails, so the caller gets all problems at once. The
        ' result is False if any single check failed.
        Dim dadosValidos As Boolean = True
        Dim validacoesDaVenda As New ValidacoesDaVenda
        Try
            ' A fresh list is created on each call so that messages from an earlier validation do
            ' not pile up.
            Me._inconsistencias = New List(Of String)()

            ' The registry lookup runs only for a non-empty code, so a missing code yields one
            ' message rather than two.
            If String.IsNullOrEmpty(CodigoAtividade) Then
                dadosValidos = False
                Me._inconsistencias.Add("O código de atividade do shopping deve ser informado.")
            ElseIf Not validacoesDaVenda.AtividadeDeShoppingEstaValida(CodigoAtividade) Then
                dadosValidos = False
                Me._inconsistencias.Add("A atividade de shopping informada não está cadastrada no sistema.")
            End If

            If Not validacoesDaVenda.TipoContratoAluguelShoppingEstaValido(TipoDeContrato) Then
                dadosValidos = False
                Me._inconsistencias.Add("O tipo de contrato de aluguel de shopping informado é inválido.")
            End If

            If Not validacoesDaVenda.BaseAluguelPercentualAluguelShoppingEstaValida(BaseAluguelPercentual) Then
                dadosValidos = False
                Me._inconsistencias.Add("A base de aluguel de shopping informada é inválida.")
            End If

            ' The location is checked against the company passed in, not against any value stored
            ' on this object.
            If Not validacoesDaVenda.LocalizacaoShoppingEstaValida(empresa, CodigoLocalizacao) Then
                dadosValidos = False
                Me._inconsistencias.Add("A localização do shopping informada não está cadastrada no sistema.")
            End If

            If Not validacoesDaVenda.FrenteLojaShoppingFoiInformada(Frente) Then
                dadosValidos = False
                Me._inconsistencias.Add("O tamanho da frente da loja do shopping não foi informado.")
            End If

            If Not validacoesDaVenda.ProfundidadeLojaShoppingFoiInformada(Profundidade) Then
                dadosValidos = False
                Me._inconsistencias.Add("A profundidade da loja do shopping não foi informada.")
            End If

            ' Area is checked here rather than delegated: zero or a negative number fails.
            ' PercentualAluguel, ValorBaseFPP and PercentualFPP are not checked by this method.
            If Area <= 0 Then
                dadosValidos = False
                Me._inconsistencias.Add("A área da loja do shopping não foi informada.")
            End If

            If Not validacoesDaVenda.TipoDeReceitaAluguelShoppingEstaValido(TipoDeReceita) Then
                dadosValidos = False
                Me._inconsistencias.Add("O tipo de receita do aluguel de shopping informado é inválido.")
            End If

            Return dadosValidos
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class

#End Region

End Namespace
