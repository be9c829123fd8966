' Holds a sale's real-estate financing data: signature date, pre-financing amount and financed
' amount. It moves this data between XML, the VendasFinanciamentoImobiliario table and SQL text.
' Consultar loads the row for an Empresa, Obra and sale number and passes it to Carregar; Excluir
' deletes that row when present; RetornaInsert renders the current values as an INSERT statement.
' The layout matches VendasConfRecebiveis, but EstaValido here only resets the message list.
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Vendas.Validacoes
Imports Talledex.UAU.Repositorio
Imports System.Text


Namespace ObjetosDeNegocio.Venda

    Public Class VendasFinancImob
        Implements IDisposable

        Private disposed As Boolean = False
        ''' <summary>
        ''' Replaced by a new empty list on every EstaValido call; nothing in this class adds
        ''' messages to it.
        ''' </summary>
        Private _inconsistencias As List(Of String)

        ''' <summary>
        ''' Only a True call clears the list and marks disposal; repeated calls after that do
        ''' nothing.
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
            _inconsistencias = New List(Of String)
        End Sub

        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

#Region "Propriedades"

        Private _DataAssinatura As Nullable(Of DateTime)
        ''' <summary>
        ''' DataType date makes XmlSerializer read and write only the date part. Through
        ''' DataAssinaturaSpecified, the element is omitted when there is no value.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataAssinatura As Nullable(Of DateTime)
            Get
                Return _DataAssinatura
            End Get
            Set(ByVal value As Nullable(Of DateTime))
                _DataAssinatura = value
            End Set
        End Property

        Private _ValorPreFinanciamento As Decimal
        ''' <summary>
        ''' Always written to the insert, zero included, unlike the optional fields of
        ''' VendasConfRecebiveis.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorPreFinanciamento As Decimal
            Get
                Return _ValorPreFinanciamento
            End Get
            Set(ByVal value As Decimal)
                _ValorPreFinanciamento = value
            End Set
        End Property

        Private _ValorFinanciamento As Decimal
        ''' <summary>
        ''' Maps to the column ValorFinanciado_vfi in both RetornaInsert and Carregar.
        ''' </summary>
        <Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorFinanciamento As Decimal
            Get
                Return _ValorFinanciamento
            End Get
            Set(ByVal value As Decimal)
                _ValorFinanciamento = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing, which is False, so under the XmlSerializer Specified convention
        ''' Inconsistencias is never serialized.
        ''' </summary>
        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property InconsistenciasSpecified As Boolean
            Get
                Return Nothing
            End Get
        End Property

        <Xml.Serialization.XmlIgnore>
        Public ReadOnly Property DataAssinaturaSpecified As Boolean
            Get
                Return DataAssinatura.HasValue
            End Get
        End Property

#End Region

#Region "Métodos"

        ''' <summary>
        ''' Uses the same quoting as the receivables insert: single quotes in Obra are doubled and
        ''' Nothing becomes ''. The six columns always receive six values.
        ''' </summary>
        Public Function RetornaInsert(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer) As StringBuilder

            Dim sql As New StringBuilder

            Try

                sql.AppendLine("INSERT INTO VendasFinanciamentoImobiliario ")
                sql.AppendLine("( ")
                sql.AppendLine(" Empresa_vfi ")
                sql.AppendLine(", Obra_vfi ")
                sql.AppendLine(", NumVen_vfi ")
                sql.AppendLine(", DataAssinatura_vfi ")
                sql.AppendLine(", ValorPreFinanciamento_vfi ")
                sql.AppendLine(", ValorFinanciado_vfi ")
                sql.AppendLine(") ")
                sql.AppendLine("VALUES ")
                sql.AppendLine("( ")
                sql.AppendFormat("   {0} ", Empresa)
                sql.AppendFormat(", '{0}'", If(Obra, "").Replace("'", "''"))
                sql.AppendFormat(",  {0} ", NumeroVenda)

                ' A missing date or any of the listed placeholder values goes out as NULL, so only
                ' other dates are stored as text.
                If Me.DataAssinatura Is Nothing OrElse
                        Me.DataAssinatura = "#12:00:00 AM#" OrElse
                        Me.DataAssinatura = #12/30/1899# OrElse
                        Me.DataAssinatura = Date.MinValue Then
                    sql.AppendLine("   , NULL ")
                Else
                    ' Written quoted in month, day, four-digit-year order; the statement relies on
                    ' the database reading that order.
                    sql.AppendFormat(", '{0}'", Me.DataAssinatura.Value.ToString("MM/dd/yyyy"))
                End If
                ' Decimal.ToString follows the current culture, so replacing the comma turns, for
                ' example, 1500,75 into the SQL literal 1500.75.
                sql.AppendFormat(",  {0} ", Me.ValorPreFinanciamento.ToString.Replace(",", "."))
                sql.AppendFormat(",  {0} ", Me.ValorFinanciamento.ToString.Replace(",", "."))
                sql.AppendFormat("); ")

                Return sql

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Uses the same lookup as Consultar. It deletes only when the load found a row and
        ''' otherwise does nothing.
        ''' </summary>
        Public Sub Excluir(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer)

            Dim vendasFinanciamentoImobiliario As New Repositorio.VendasFinanciamentoImobiliario
            Dim vendasFinanciamentoImobiliarioInfo As New Repositorio.VendasFinanciamentoImobiliarioInfo

            Try

                vendasFinanciamentoImobiliario.LoadByPrimaryKey(Empresa, NumeroVenda, Obra)
                If vendasFinanciamentoImobiliario.RowCount > 0 Then
                    vendasFinanciamentoImobiliarioInfo = vendasFinanciamentoImobiliario.GetInfoData
                    vendasFinanciamentoImobiliario.Delete(vendasFinanciamentoImobiliarioInfo)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Returns True after copying the row into the properties via Carregar; on False, the
        ''' properties are left untouched.
        ''' </summary>
        Public Function Consultar(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer) As Boolean
            Dim vendasFinanciamentoImobiliario As New Repositorio.VendasFinanciamentoImobiliario
            Try
                If (vendasFinanciamentoImobiliario.LoadByPrimaryKey(empresa, numeroDaVenda, obra)) Then
                    Carregar(vendasFinanciamentoImobiliario.GetInfoData)
                    Return True
                End If
                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Overwrites all three value properties from the row's columns.
        ''' </summary>
        Public Sub Carregar(ByVal dadosVendasFinancImob As Repositorio.VendasFinanciamentoImobiliarioInfo)
            Try
                Me.DataAssinatura = dadosVendasFinancImob.DataAssinatura_vfi
                Me.ValorPreFinanciamento = dadosVendasFinancImob.ValorPreFinanciamento_vfi
                Me.ValorFinanciamento = dadosVendasFinancImob.ValorFinanciado_vfi
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Performs no checks: it resets Inconsistencias to an empty list and always returns True.
        ''' </summary>
        Public Function EstaValido(ByVal empresa As Short) As Boolean

            Dim retorno As Boolean = True
            Dim _validacoes As New ValidacoesDaVenda

            Try

                _inconsistencias = New List(Of String)

                Return retorno

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class
End Namespace
