' Holds a sale's receivables settings (contract type, amortization type, pre- and post-Obra
' indexes, annual interest and how that interest applies). It moves these values between XML, the
' VendasConfigRecebiveis table and SQL text. Consultar loads a row by Empresa, Obra and sale
' number through the repository and hands it to Carregar, which copies the columns into the
' properties; Excluir deletes that row if it exists. EstaValido checks the value ranges and
' rebuilds the Inconsistencias list, and RetornaInsert renders the current values as an INSERT
' statement with zero written as NULL. RetornaInsert checks no range itself, so out-of-range
' values reach the SQL text unless EstaValido is consulted first.
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Vendas.Validacoes
Imports Talledex.UAU.Repositorio
Imports System.Text


Namespace ObjetosDeNegocio.Venda

    Public Class VendasConfRecebiveis
        Implements IDisposable

        ''' <summary>
        ''' Set only by the first Dispose(True), so later calls do nothing.
        ''' </summary>
        Private disposed As Boolean = False
        ''' <summary>
        ''' Validation messages. EstaValido replaces this list with a new one on each call, so a
        ''' reference taken earlier from Inconsistencias keeps the old messages.
        ''' </summary>
        Private _inconsistencias As List(Of String)

        ''' <summary>
        ''' Only a call with disposing True clears the list and marks disposal. A False call leaves
        ''' disposed unset, so a later True call still clears the list.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not disposed Then
                If disposing Then
                    If _inconsistencias IsNot Nothing Then _inconsistencias.Clear()
                    disposed = True
                End If
            End If
        End Sub

        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Public Sub New()
            ' Starts with an empty list, so Inconsistencias is never Nothing before EstaValido
            ' runs.
            _inconsistencias = New List(Of String)
        End Sub

        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

#Region "Propriedades"

        Private _TipoContrato As Byte
        ''' <summary>
        ''' Zero means unset: RetornaInsert writes it as NULL and EstaValido skips it. Values 1 to 5
        ''' pass validation.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoContrato As Byte
            Get
                Return _TipoContrato
            End Get
            Set(ByVal value As Byte)
                _TipoContrato = value
            End Set
        End Property

        Private _TipoAmortizacao As Byte
        ''' <summary>
        ''' Follows the same zero-as-NULL rule; EstaValido accepts 1 to 3.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoAmortizacao As Byte
            Get
                Return _TipoAmortizacao
            End Get
            Set(ByVal value As Byte)
                _TipoAmortizacao = value
            End Set
        End Property


        Private _IndicePreObra As Byte
        ''' <summary>
        ''' Zero goes out as NULL; EstaValido accepts 1 to 6, the same range as IndicePosObra.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property IndicePreObra As Byte
            Get
                Return _IndicePreObra
            End Get
            Set(ByVal value As Byte)
                _IndicePreObra = value
            End Set
        End Property


        Private _IndicePosObra As Byte
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property IndicePosObra As Byte
            Get
                Return _IndicePosObra
            End Get
            Set(ByVal value As Byte)
                _IndicePosObra = value
            End Set
        End Property


        Private _JurosAnual As Double
        ''' <summary>
        ''' A percentage per year. EstaValido accepts 0 to 100 inclusive, and RetornaInsert writes a
        ''' value of exactly 0 as NULL.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property JurosAnual As Double
            Get
                Return _JurosAnual
            End Get
            Set(ByVal value As Double)
                _JurosAnual = value
            End Set
        End Property


        Private _AplicacaoJuros As Byte
        ''' <summary>
        ''' Zero goes out as NULL; EstaValido accepts only 1 and 2.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property AplicacaoJuros As Byte
            Get
                Return _AplicacaoJuros
            End Get
            Set(ByVal value As Byte)
                _AplicacaoJuros = value
            End Set
        End Property

        ''' <summary>
        ''' Under the XmlSerializer XxxSpecified convention, returning Nothing (which is False for a
        ''' Boolean) keeps Inconsistencias out of the serialized XML.
        ''' </summary>
        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                Return Nothing
            End Get
        End Property

#End Region

#Region "Métodos"

        ''' <summary>
        ''' Builds the statement text only; it neither runs it nor validates it. Empresa and
        ''' NumeroVenda go in as plain numbers. Obra is quoted with each single quote doubled, so
        ''' a'b becomes 'a''b', and a Nothing Obra becomes ''. The nine columns always get nine
        ''' values, because each NULL branch starts with its own comma.
        ''' </summary>
        Public Function RetornaInsert(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer) As StringBuilder

            Dim sql As New StringBuilder

            Try

                sql.AppendLine("INSERT INTO VendasConfigRecebiveis ")
                sql.AppendLine("( ")
                sql.AppendLine(" Empresa_vcr ")
                sql.AppendLine(", Obra_vcr ")
                sql.AppendLine(", NumVen_vcr ")
                sql.AppendLine(", TipoContrato_vcr ")
                sql.AppendLine(", TipoAmortizacao_vcr ")
                sql.AppendLine(", IndicePreObra_vcr ")
                sql.AppendLine(", IndicePosObra_vcr ")
                sql.AppendLine(", JurosAnual_vcr")
                sql.AppendLine(", AplicacaoJuros_vcr")
                sql.AppendLine(") ")
                sql.AppendLine("VALUES ")
                sql.AppendLine("( ")
                sql.AppendFormat("   {0} ", Empresa)
                sql.AppendFormat(", '{0}'", If(Obra, "").Replace("'", "''"))
                sql.AppendFormat(",  {0} ", NumeroVenda)
                ' Each optional Byte follows the same pattern: 0 becomes NULL and anything else
                ' becomes its number. For example, TipoContrato 3 appends ",  3 ".
                If Me.TipoContrato = 0 Then
                    sql.AppendLine("   , NULL ")
                Else
                    sql.AppendFormat(",  {0} ", Me.TipoContrato.ToString)
                End If
                If Me.TipoAmortizacao = 0 Then
                    sql.AppendLine("   , NULL ")
                Else
                    sql.AppendFormat(",  {0} ", Me.TipoAmortizacao.ToString)
                End If
                If Me.IndicePreObra = 0 Then
                    sql.AppendLine("   , NULL ")
                Else
                    sql.AppendFormat(",  {0} ", Me.IndicePreObra.ToString)
                End If
                If Me.IndicePosObra = 0 Then
                    sql.AppendLine("   , NULL ")
                Else
                    sql.AppendFormat(",  {0} ", Me.IndicePosObra.ToString)
                End If
                If Me.JurosAnual = 0 Then
                    sql.AppendLine("    , NULL ")
                Else
                    ' ToString uses the current culture, so under a comma-decimal culture 12.5
                    ' prints as 12,5. Replacing the comma yields the SQL literal 12.5.
                    sql.AppendFormat(",  {0} ", Me.JurosAnual.ToString.Replace(",", "."))
                End If
                If Me.AplicacaoJuros = 0 Then
                    sql.AppendLine("    , NULL ")
                Else
                    sql.AppendFormat(",  {0} ", Me.AplicacaoJuros.ToString)
                End If
                sql.AppendFormat("); ")

                Return sql

            Catch ex As Exception
                ' Throw without an argument rethrows the same exception with its original stack
                ' trace; every method here follows this pattern.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Removes the row keyed by Empresa, Obra and NumeroVenda, and does nothing when no such
        ''' row exists. The repository key order is Empresa, NumeroVenda, Obra, unlike this method's
        ''' parameter order.
        ''' </summary>
        Public Sub Excluir(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer)

            Dim VendasConfigRecebiveis As New Repositorio.VendasConfigRecebiveis
            Dim VendasConfigRecebiveisInfo As New Repositorio.VendasConfigRecebiveisInfo

            Try

                VendasConfigRecebiveis.LoadByPrimaryKey(Empresa, NumeroVenda, Obra)
                ' Delete is given the loaded row's data from GetInfoData, so it runs only when the
                ' load found a row.
                If VendasConfigRecebiveis.RowCount > 0 Then
                    VendasConfigRecebiveisInfo = VendasConfigRecebiveis.GetInfoData
                    VendasConfigRecebiveis.Delete(VendasConfigRecebiveisInfo)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Returns True after filling the properties through Carregar when the row exists. On
        ''' False, the properties keep whatever values they held before.
        ''' </summary>
        Public Function Consultar(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer) As Boolean
            Dim VendasConfigRecebiveis As New Repositorio.VendasConfigRecebiveis
            Try
                If (VendasConfigRecebiveis.LoadByPrimaryKey(empresa, numeroDaVenda, obra)) Then
                    Carregar(VendasConfigRecebiveis.GetInfoData)
                    Return True
                End If
                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Overwrites all six value properties and leaves Inconsistencias untouched.
        ''' </summary>
        Public Sub Carregar(ByVal dadosVendasFinancImob As Repositorio.VendasConfigRecebiveisInfo)
            Try
                Me.TipoContrato = dadosVendasFinancImob.TipoContrato_vcr
                Me.TipoAmortizacao = dadosVendasFinancImob.TipoAmortizacao_vcr
                Me.IndicePreObra = dadosVendasFinancImob.IndicePreObra_vcr
                Me.IndicePosObra = dadosVendasFinancImob.IndicePosObra_vcr
                Me.JurosAnual = dadosVendasFinancImob.JurosAnual_vcr
                Me.AplicacaoJuros = dadosVendasFinancImob.AplicacaoJuros_vcr
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Runs every check without stopping at the first failure, so one call can collect several
        ''' messages. For example, TipoContrato 7 with JurosAnual 150 returns False with two
        ''' entries. A zero in any Byte field counts as unset and passes.
        ''' </summary>
        Public Function EstaValido(ByVal empresa As Short) As Boolean

            Dim retorno As Boolean = True
            Dim _validacoes As New ValidacoesDaVenda

            Try

                ' Creates a fresh list on each call, so messages from an earlier run never carry
                ' over.
                _inconsistencias = New List(Of String)

                If Me.TipoContrato > 0 Then
                    If Me.TipoContrato > 5 Then
                        retorno = False
                        _inconsistencias.Add("O TipoContrato deve estar entre os valores 1 e 5. Sendo 1 - Promessa de compra e venda, 2 - Escritura particular com pacto de AF, 3 - Escritura pública com pacto de AF, 4 - Contrato para aquisição com AF, 5 - Contrato associativo")
                    End If
                End If

                If Me.TipoAmortizacao > 0 Then
                    If Me.TipoAmortizacao > 3 Then
                        retorno = False
                        _inconsistencias.Add("O TipoAmortizacao deve estar entre os valores 1 e 3. Sendo 1 - Price, 2 - SAC e 3 - Outro não listado")
                    End If
                End If

                If Me.IndicePosObra > 0 Then
                    If Me.IndicePosObra > 6 Then
                        retorno = False
                        _inconsistencias.Add("O IndicePosObra deve estar entre os valores 1 e 6. Sendo 1 - IGP-M, 2 - IPCA, 3 - INCC-DI, 4 - INCC - M, 5 - Pré fixado, 6 - Outro não listado")
                    End If
                End If

                If Me.IndicePreObra > 0 Then
                    If Me.IndicePreObra > 6 Then
                        retorno = False
                        _inconsistencias.Add("O IndicePreObra deve estar entre os valores 1 e 6. Sendo 1 - IGP-M, 2 - IPCA, 3 - INCC-DI, 4 - INCC - M, 5 - Pré fixado, 6 - Outro não listado")
                    End If
                End If

                If Me.AplicacaoJuros > 0 Then
                    If Me.AplicacaoJuros > 2 Then
                        retorno = False
                        _inconsistencias.Add("A AplicacaoJuros deve estar entre os valores 1 e 2. Sendo 1 - Após o evento da entrega da unidade, 2 - Desde a assinatura do contato")
                    End If
                End If

                ' This is the only check that also applies to zero. The bounds 0 and 100
                ' themselves pass, while 100.5 or -1 fail.
                If Me.JurosAnual < 0 OrElse Me.JurosAnual > 100 Then
                    retorno = False
                    _inconsistencias.Add("O JurosAnual deve estar entre 0 e 100%.")
                End If

                Return retorno

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class
End Namespace
