' Holds one row of a sale's indexing plan: its group, adjustment index and date, plus the
' inconsistency messages from the last validation. Consultar reads a row by primary key and passes
' it to Carregar to fill the properties. Excluir and RetornaInsert then use those properties,
' together with the company, work and sale passed in, to delete the row or build its INSERT text.
' EstaValido fills Inconsistencias, which the XML serializer skips. Data must hold a value before
' Excluir or RetornaInsert is called.
Imports Talledex.UAU.Repositorio
Imports System.Xml.Serialization

Namespace ObjetosDeNegocio.Venda

    Partial Public Class PlanoIndexadorDaVenda
        Implements IDisposable

        ''' <summary>
        ''' Set once the managed cleanup has run, so a second Dispose call does nothing.
        ''' </summary>
        Private disposed As Boolean = False

#Region "Eventos"

        ''' <summary>
        ''' Indica se o indexador está com dados inconsistentes
        ''' </summary>
        Private _inconsistencias As List(Of String)

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Managed cleanup only empties the message list. The object holds no unmanaged resources,
        ''' so the disposing=False path does nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)

            ' Check to see if Dispose has already been called.
            If Not disposed Then
                If disposing Then
                    ' Dispose managed resources.
                    If Not _inconsistencias Is Nothing Then

                        _inconsistencias.Clear()
                    End If

                    ' Note that this is not thread safe.
                    disposed = True
                End If

            End If
        End Sub
#End Region

#Region "Propriedades"

        ''' <summary>
        ''' The list starts empty so Inconsistencias is never Nothing before the first validation.
        ''' </summary>
        Public Sub New()
            _inconsistencias = New List(Of String)
        End Sub

        Public ReadOnly Property Inconsistencias() As List(Of String)
            Get
                Return _inconsistencias
            End Get
        End Property

        Private _Grupo As Integer
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property Grupo() As Integer
            Get
                Return Me._Grupo
            End Get
            Set(ByVal value As Integer)
                Me._Grupo = value
            End Set
        End Property

        Private _IndiceReajuste As String
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
        Public Property IndiceReajuste() As String
            Get
                Return Me._IndiceReajuste
            End Get
            Set(ByVal value As String)
                Me._IndiceReajuste = value
            End Set
        End Property

        Private _Data As Nullable(Of Date)
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property Data() As Nullable(Of Date)
            Get
                Return Me._Data
            End Get
            Set(ByVal value As Nullable(Of Date))
                Me._Data = value
            End Set
        End Property

        ''' <summary>
        ''' The XmlSerializer looks for a property named after a member plus "Specified". Returning
        ''' False here means Inconsistencias is never written to XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property InconsistenciasSpecified() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Data is written to XML only when it holds a value, so a missing date produces no element
        ''' rather than an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property DataSpecified() As Boolean
            Get
                Return Me.Data.HasValue
            End Get
        End Property


#End Region

#Region "Métodos"

        ''' <summary>
        ''' Exclui os dados do plano indexador baseado na chave primaria.
        ''' </summary>
        ''' <remarks>Criado método 01-07-2011</remarks>
        Public Sub Excluir(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer)
            Dim DaoPlanoIndexador As New Repositorio.PlanoIndexador
            Dim DaoPlanoIndexadorInfo As New Repositorio.PlanoIndexadorInfo
            Try
                ' The key is given as date, company, group, index, sale and work. Me.Data.Value
                ' throws when Data is empty, so Data must be loaded first.
                DaoPlanoIndexador.LoadByPrimaryKey(Me.Data.Value, Empresa, Me.Grupo, Me.IndiceReajuste, NumeroVenda, Obra)
                If DaoPlanoIndexador.RowCount > 0 Then
                    DaoPlanoIndexadorInfo = DaoPlanoIndexador.GetInfoData()
                    DaoPlanoIndexador.Delete(DaoPlanoIndexadorInfo)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub Consultar(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer,
                             ByVal data As Date, ByVal grupo As Short, ByVal indice As String)
            Dim DaoPlanoIndexador As New Repositorio.PlanoIndexador
            Try
                ' When no row matches the key, Carregar is not called and the properties keep
                ' their earlier values.
                If DaoPlanoIndexador.LoadByPrimaryKey(data, empresa, grupo, indice, numeroDaVenda, obra) Then
                    Carregar(DaoPlanoIndexador.GetInfoData())
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub Carregar(ByVal dadosDoPlanoIndexador As Repositorio.PlanoIndexadorInfo)
            Try

                Me.Grupo = dadosDoPlanoIndexador.GrupoIdx_pidx
                Me.IndiceReajuste = dadosDoPlanoIndexador.IdxReaj_pidx
                Me.Data = dadosDoPlanoIndexador.Data_pidx

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Runs every check, even after one fails, so all problems are reported together. Each call
        ''' starts a new message list, so only the messages from this run remain.
        ''' </summary>
        Public Function EstaValido(ByVal listaDeIndices As List(Of String)) As Boolean
            Dim indexadorValido As Boolean = True
            Dim validacoesDaVenda As New Validacoes.ValidacoesDaVenda
            Dim validacoesGerais As New Validacoes.ValidacoesGerais
            Try
                _inconsistencias = New List(Of String)

                ' The index is checked for existence in listaDeIndices only when the check on the
                ' limit of 5 characters passes, so a single index problem gives one message, not
                ' two.
                If Not validacoesGerais.TestarQuantidadeDeCaracteres(Me.IndiceReajuste, 5) Then
                    indexadorValido = False
                    _inconsistencias.Add("    - A quantidade de caracteres do índice ultrapassou o máximo permitido.")
                Else
                    If Not validacoesDaVenda.ValideExisteIndiceDaParcela(Me.IndiceReajuste, listaDeIndices) Then
                        indexadorValido = False
                        _inconsistencias.Add("    - Índice do plano indexador está inativo ou não está cadastrado no sistema.")
                    End If
                End If

                If Not validacoesDaVenda.ValorMaiorQueZero(Me.Grupo) Then
                    indexadorValido = False
                    _inconsistencias.Add("    - Grupo do plano indexador não informado.")
                End If

                ' The date rule is checked only when a date is filled in, so Data.Value is read
                ' only when it has a value.
                If Not validacoesDaVenda.PreencheuData(Me.Data) Then
                    indexadorValido = False
                    _inconsistencias.Add("    - Data do plano indexador não informada.")
                Else
                    If Not validacoesDaVenda.DataPlanoIndexadorEValida(Me.Data.Value) Then
                        indexadorValido = False
                        _inconsistencias.Add("    - Data do plano indexador inválida.")
                    End If

                End If

                Return indexadorValido

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Retorna um insert com os dados do plano indexador.
        ''' </summary>
        ''' <remarks>Criado método 28-06-2011</remarks>
        Public Function RetornaInsert(ByVal Empresa As Short, ByVal Obra As String, ByVal NumeroVenda As Integer) As System.Text.StringBuilder

            ' Builds one INSERT with one line per column name, with the values on a single line
            ' after VALUES. The columns are company, work, sale, date, index and group, in the
            ' same order as the values below.
            Dim textoDoInsert As New System.Text.StringBuilder

            Try

                textoDoInsert.AppendLine("INSERT INTO PlanoIndexador ")
                textoDoInsert.AppendLine("( ")
                textoDoInsert.AppendLine(vbTab & "Empresa_pidx, ")
                textoDoInsert.AppendLine(vbTab & "ObraVen_pidx, ")
                textoDoInsert.AppendLine(vbTab & "NumVen_pidx, ")
                textoDoInsert.AppendLine(vbTab & "Data_pidx, ")
                textoDoInsert.AppendLine(vbTab & "IdxReaj_pidx, ")
                textoDoInsert.AppendLine(vbTab & "GrupoIdx_pidx ")
                textoDoInsert.AppendLine(") ")
                textoDoInsert.AppendLine("VALUES ")
                textoDoInsert.AppendLine("( ")
                textoDoInsert.AppendFormat("     {0} ", Empresa)
                ' Quotes inside the work code and the index are doubled so they stay part of the
                ' SQL string literal. Nothing becomes an empty string.
                textoDoInsert.AppendFormat(",   '{0}' ", If(Obra, String.Empty).Replace("'", "''"))
                textoDoInsert.AppendFormat(",    {0} ", NumeroVenda)
                ' The date is written month first, then day, then the four-digit year, as a quoted
                ' literal. An empty Data makes .Value throw here.
                textoDoInsert.AppendFormat(",   '{0}' ", Me.Data.Value.ToString("MM/dd/yyyy"))
                textoDoInsert.AppendFormat(",   '{0}' ", If(Me.IndiceReajuste, String.Empty).Replace("'", "''"))
                textoDoInsert.AppendFormat(",    {0} ", Me.Grupo)
                textoDoInsert.AppendLine(" ); ")

                Return textoDoInsert

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
