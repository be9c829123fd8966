' Holds one insurance record of a sale, loads it from the VendasSeguro repository, checks it and
' builds the SQL text that inserts it. Consultar reads the row for a company, site, sale number
' and insurance type, and hands its info object to Carregar. Carregar copies the columns into the
' properties and rescales the value when the PorTaxa flag is Sim. RetornaInsert applies the
' opposite-named conversion to a local copy before writing. EstaValido rebuilds the
' Inconsistencias list on each call, so callers should run it before reading the messages.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Utilitarios.Funcoes
Imports Talledex.UAU.Vendas.Validacoes
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Text

Namespace ObjetosDeNegocio.Venda
    Public Class Seguro
        Implements IDisposable

#Region " Private "
        ''' <summary>
        ''' Guards Dispose so the inconsistency list is cleared once; it is set only on the
        ''' disposing path.
        ''' </summary>
        Private disposed As Boolean = False
#End Region

#Region "IDisposable Members"
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Dispose() calls this with True; nothing in this class runs it with False, and that path
        ''' does nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    If Me._inconsistencias IsNot Nothing Then Me._inconsistencias.Clear()

                    Me.disposed = True
                End If
            End If
        End Sub
#End Region

        Public Sub New()

        End Sub

        ''' <summary>
        '''   Método utilizado para acessar caso existam inconsitencias nos dados do seguro
        ''' </summary>
        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

#Region " Members "
        ''' <summary>
        ''' Starts as an empty list so Inconsistencias is never Nothing before EstaValido runs.
        ''' EstaValido swaps in a new list, so a reference taken earlier keeps the old messages.
        ''' </summary>
        Private _inconsistencias As New List(Of String)
        Private _TipoDeSeguro As TipoDeSeguro
        Private _TipoDoValorDoSeguro As SimNao
        Private _ValorSeguro As Decimal
        Private _UsuarioDeCadastro As String
        Private _DataDeCadastro As Date?
        Private _Cap As String
#End Region


#Region " Populate Functions "
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoDeSeguro() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeSeguro
            Get
                Return _TipoDeSeguro
            End Get
            Set(ByVal value As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeSeguro)
                _TipoDeSeguro = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property TipoDoValorDoSeguro() As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao
            Get
                Return _TipoDoValorDoSeguro
            End Get
            Set(ByVal value As Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                _TipoDoValorDoSeguro = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorSeguro() As Decimal
            Get
                Return _ValorSeguro
            End Get
            Set(ByVal value As Decimal)
                _ValorSeguro = value
            End Set
        End Property


        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsuarioDeCadastro() As String
            Get
                Return _UsuarioDeCadastro
            End Get
            Set(ByVal value As String)
                _UsuarioDeCadastro = value
            End Set
        End Property

        ''' <summary>
        ''' DataType date makes XmlSerializer write only the date part, with no time.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified,
                    DataType:="date")>
        Public Property DataDeCadastro() As Date?
            Get
                Return _DataDeCadastro
            End Get
            Set(ByVal value As Date?)
                _DataDeCadastro = value
            End Set
        End Property


        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Cap() As String
            Get
                Return _Cap
            End Get
            Set(ByVal value As String)
                _Cap = value
            End Set
        End Property


        ''' <summary>
        ''' By XmlSerializer's Specified naming pattern, returning False keeps Inconsistencias out
        ''' of every serialized document.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property InconsistenciasSpecified() As Boolean
            Get
                Return False
            End Get
        End Property


        ''' <summary>
        ''' Under the same pattern, the DataDeCadastro element is written only when a date is
        ''' present and is omitted when the value is Nothing.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property DataDeCadastroSpecified() As Boolean
            Get
                Return DataDeCadastro.HasValue
            End Get
        End Property

#End Region

#Region " Metodos "
        ''' <summary>
        ''' Deletes the row whose key includes this object's current TipoDeSeguro, so that property
        ''' must be set first. If no row matches, nothing happens and no error is raised.
        ''' </summary>
        Public Sub Excluir(ByVal Empresa As Short,
                           ByVal Obra As String,
                           ByVal NumeroVenda As Integer)

            Dim daoVendasSeguro As New VendasSeguro
            Dim infoVendasSeguro As New VendasSeguroInfo

            Try
                ' The repository key order is company, sale number, site, type, which differs from
                ' this method's parameter order.
                daoVendasSeguro.LoadByPrimaryKey(Empresa, NumeroVenda, Obra, Me.TipoDeSeguro)

                If daoVendasSeguro.RowCount > 0 Then
                    infoVendasSeguro = daoVendasSeguro.GetInfoData
                    daoVendasSeguro.Delete(infoVendasSeguro)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' When no row matches, Carregar is not called and the properties keep whatever values they
        ''' already had.
        ''' </summary>
        Public Sub Consultar(ByVal empresa As Int16,
                                ByVal obra As String,
                                ByVal numeroDaVenda As Integer,
                                ByVal tipoDeSeguro As TipoDeSeguro)

            Dim daoVendasSeguro As New VendasSeguro


            Try
                If daoVendasSeguro.LoadByPrimaryKey(empresa, numeroDaVenda, obra, tipoDeSeguro) Then
                    Me.Carregar(daoVendasSeguro.GetInfoData)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Overwrites all six properties from the repository columns, casting the stored integers
        ''' to the enums without a range check.
        ''' </summary>
        Public Sub Carregar(ByVal dadosDoSeguro As Repositorio.VendasSeguroInfo)

            Try
                Me.TipoDeSeguro = CType(dadosDoSeguro.Tipo_vseg, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeSeguro)
                Me.TipoDoValorDoSeguro = CType(dadosDoSeguro.PorTaxa_vseg, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                Me.ValorSeguro = dadosDoSeguro.Valor_vseg
                Me.UsuarioDeCadastro = dadosDoSeguro.UsrCad_vseg
                Me.DataDeCadastro = dadosDoSeguro.DataCad_vseg
                Me.Cap = dadosDoSeguro.Cap_vseg

                ' A rate-based value is stored in one scale and held here in another.
                ' RetornaInsert converts back, so the two methods must stay paired.
                If Me.TipoDoValorDoSeguro = TipoDoValorDoSeguro.Sim Then
                    Me.ValorSeguro = Converter1PercentualPara100(Me.ValorSeguro)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Runs every check even after one fails, so a record can gather several messages.
        ''' dominioCap is the list of registered CAP codes that ExisteCap searches.
        ''' </summary>
        Public Function EstaValido(ByVal dominioCap As List(Of String)) As Boolean
            Dim esteSeguroEhValido As Boolean = True
            Dim validacoesDaVenda As New ValidacoesDaVenda
            Dim validacoesGerais As New ValidacoesGerais

            Try
                _inconsistencias = New List(Of String)

                If Not validacoesDaVenda.TipoDeSeguroEstaValido(Me.TipoDeSeguro) Then
                    esteSeguroEhValido = False
                    _inconsistencias.Add("    - Tipo de seguro informado é inválido.")
                End If


                If Not validacoesDaVenda.ValorMaiorQueZero(Me.ValorSeguro) Then
                    esteSeguroEhValido = False
                    _inconsistencias.Add("    - O valor do seguro não foi informado.")
                End If

                If String.IsNullOrEmpty(Me.UsuarioDeCadastro) Then
                    esteSeguroEhValido = False
                    _inconsistencias.Add("    - O usuário de cadastro do seguro não foi informado.")
                Else
                    ' The length rule uses 8 as the limit and runs only when a user name is
                    ' present, so an empty name yields only the "not informed" message.
                    If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.UsuarioDeCadastro, 8) Then
                        esteSeguroEhValido = False
                        _inconsistencias.Add("    - O usuário inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema.")
                    End If
                End If


                If Not validacoesDaVenda.CapSeguroFoiInformado(Me.Cap) Then
                    esteSeguroEhValido = False
                    _inconsistencias.Add("    - O CAP do seguro não foi informado.")
                Else
                    ' The domain lookup runs only after CapSeguroFoiInformado accepts the value,
                    ' so a missing CAP never reports "not registered".
                    If Not validacoesDaVenda.ExisteCap(Me.Cap, dominioCap) Then
                        esteSeguroEhValido = False
                        _inconsistencias.Add("    - O CAP de seguro [" & Me.Cap & "] informado não está cadastrado no sistema.")
                    End If
                End If

                Return esteSeguroEhValido

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Returns the statement text without running it. Values are written as literals, with
        ''' single quotes doubled in the text fields.
        ''' </summary>
        Public Function RetornaInsert(ByVal Empresa As Int16,
                                      ByVal Obra As String,
                                      ByVal NumeroVenda As Integer) As StringBuilder

            Dim stbInsert As New StringBuilder
            Dim valorParaGravar As Decimal = Me.ValorSeguro

            Try

                If Me.TipoDoValorDoSeguro = TipoDoValorDoSeguro.Sim Then
                    ' The stored form is built in a local copy. After this call the
                    ' property still holds the form Carregar set.
                    valorParaGravar = Converter100PercentualPara1(Me.ValorSeguro)
                End If

                stbInsert.AppendLine("INSERT INTO VendasSeguro ")
                stbInsert.AppendLine("( ")
                stbInsert.AppendLine("	Empresa_vseg, ")
                stbInsert.AppendLine("	Obra_vseg, ")
                stbInsert.AppendLine("	NumVend_vseg, ")
                stbInsert.AppendLine("	Tipo_vseg, ")
                stbInsert.AppendLine("	PorTaxa_vseg, ")
                stbInsert.AppendLine("	Valor_vseg, ")
                stbInsert.AppendLine("	UsrCad_vseg, ")
                stbInsert.AppendLine("	DataCad_vseg, ")
                stbInsert.AppendLine("	Cap_vseg ")
                stbInsert.AppendLine(") ")
                stbInsert.AppendLine("VALUES ")
                stbInsert.AppendLine("( ")
                stbInsert.AppendFormat("   {0} ", Empresa)
                stbInsert.AppendFormat(", '{0}'", Replace(Obra, "'", "''"))
                stbInsert.AppendFormat(",  {0} ", NumeroVenda)
                ' The enums are written as their integer values, which are the same numbers
                ' Carregar casts back when it reads the row.
                stbInsert.AppendFormat(",  {0} ", CInt(Me.TipoDeSeguro) & "")
                stbInsert.AppendFormat(",  {0} ", CInt(Me.TipoDoValorDoSeguro) & "")
                ' Decimal.ToString follows the current culture, so under a comma-decimal culture
                ' 12,5 would become 12.5 for the SQL text.
                stbInsert.AppendFormat(",  {0} ", valorParaGravar.ToString.Replace(",", "."))
                stbInsert.AppendFormat(", '{0}'", Replace(Me.UsuarioDeCadastro, "'", "''"))
                ' Reading .Value throws when DataDeCadastro is Nothing, and EstaValido does not
                ' check the date. The month-first format is written between quotes as a string
                ' literal.
                stbInsert.AppendFormat(", '{0}'", Me.DataDeCadastro.Value.ToString("MM/dd/yyyy"))
                stbInsert.AppendFormat(", '{0}'", Replace(Me.Cap, "'", "''"))
                ' The trailing semicolon lets callers append several of these statements into one
                ' batch.
                stbInsert.AppendLine(" ); ")

                Return stbInsert

            Catch ex As Exception
                Throw
            End Try
        End Function
#End Region

    End Class
End Namespace
