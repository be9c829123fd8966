''' <summary>
''' Collects column definitions and renders them as a comma-separated SQL column list sorted by
''' Ordem. Columns from AddColuna carry their own type, size and nullability. Columns from
''' AddColunaExiste name a column of an existing table, and RetornaSintaxeSQL fills in their type,
''' size, scale and any unresolved nullability from INFORMATION_SCHEMA. RetornaSintaxeSQL must
''' therefore run after all the Add calls. It updates the stored definitions first and only then
''' asks each DefinicaoColuna for its fragment through SintaxeColuna.
''' </summary>
<ComClass()> _
Public Class GerTabelaTemporaria
    Implements IDisposable

    <ComClass()> _
    Public Class DefinicaoColuna
        Implements IDisposable
        ''' <summary>
        ''' _Tipo holds the type set in code, and _TipoColuna holds the SQL type name read from the
        ''' schema; an empty _TipoColuna means no name was read.
        ''' </summary>
        Private _Tipo As TipoColunaSQL
        Private _TipoColuna As String

        Public Property Nome As String
        Public Property Tabela As String
        Public Property Tipo As TipoColunaSQL
            Get
                ' Each enum value's name is compared with TipoColuna ignoring case, so a schema
                ' type such as VARCHAR maps to TipoColunaSQL.varchar.
                Dim tipoEncontrado As Object = (From i In [Enum].GetValues(GetType(TipoColunaSQL)) Select CType(i, TipoColunaSQL)).Where(Function(x) x.ToString.ToUpper = TipoColuna.ToUpper).FirstOrDefault
                If tipoEncontrado IsNot Nothing Then
                    Return CType(tipoEncontrado, TipoColunaSQL)
                Else
                    Return _Tipo
                End If
            End Get
            Set(ByVal value As TipoColunaSQL)
                _Tipo = value
            End Set
        End Property
        Protected Friend Property TipoColuna As String
            Get
                ' With no schema name, the uppercased enum name is used, so a column created with
                ' TipoColunaSQL.varchar prints as VARCHAR.
                If String.IsNullOrEmpty(_TipoColuna) Then
                    Return _Tipo.ToString.ToUpper
                Else
                    Return _TipoColuna
                End If
            End Get
            Set(ByVal value As String)
                Me._TipoColuna = value
            End Set
        End Property

        Public Property [Alias] As String
        Public Property Ordem As Integer
        Public Property Tamanho As Integer
        Public Property Escala As Integer
        Public Property ENulo As AceiteColunaSQL

        Public Sub New()
            Try
                Me._TipoColuna = String.Empty
                Exit Sub
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Protected Friend Function SintaxeColuna() As String
            Try
                Dim sb As New Text.StringBuilder
                sb.AppendFormat("{0} ", Me.Alias)
                ' Alias, not Nome, becomes the column name. A size of -1 prints as MAX; -1 is both
                ' AddColuna's default and what INFORMATION_SCHEMA reports for max-length types, so
                ' a varchar with Alias Obs, Tamanho -1 and NaoNulo renders as "Obs VARCHAR (MAX)
                ' COLLATE database_default NOT NULL ".
                Dim tamanhoTexto As String = If(Me.Tamanho = -1, "MAX", Me.Tamanho.ToString)
                Select Case Me.Tipo
                    ' Numeric takes precision and scale, e.g. Tamanho 18 and Escala 2 give
                    ' "NUMERIC (18, 2)".
                    Case TipoColunaSQL.numeric
                        sb.AppendFormat("{0} ({1}, {2}) ", Me.TipoColuna, Me.Tamanho, Me.Escala)
                    Case TipoColunaSQL.char, TipoColunaSQL.varchar
                        ' char and varchar take the current database's default collation; nvarchar
                        ' gets no COLLATE clause, and all other types print only their name.
                        sb.AppendFormat("{0} ({1}) COLLATE database_default ", Me.TipoColuna, tamanhoTexto)
                    Case TipoColunaSQL.nvarchar
                        sb.AppendFormat("{0} ({1}) ", Me.TipoColuna, tamanhoTexto)
                    Case Else
                        sb.AppendFormat("{0} ", Me.TipoColuna)
                End Select

                ' Only NaoNulo yields NOT NULL; Nulo and an unresolved Padrao both yield NULL.
                If Me.ENulo = AceiteColunaSQL.NaoNulo Then
                    sb.AppendFormat("NOT NULL ")
                Else
                    sb.AppendFormat("NULL ")
                End If
                Return sb.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

#Region " IDisposable Support "
        ' IDisposable
        Private disposedValue As Boolean        ' This code added by Visual Basic to correctly implement the disposable pattern.

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region

#End Region
    End Class


    Private ListaCampos As List(Of DefinicaoColuna)
    Public Sub New()
        Try
            ListaCampos = New List(Of DefinicaoColuna)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AddColuna(ByVal Nome As String, ByVal Tipo As TipoColunaSQL _
                         , Optional ByVal Tamanho As Integer = -1 _
                         , Optional ByVal ENulo As AceiteColunaSQL = AceiteColunaSQL.Nulo _
                         , Optional ByVal Escala As Integer = -1 _
                         , Optional ByVal Ordenacao As Integer = -1)
        Try
            Dim itemColuna As New DefinicaoColuna
            With itemColuna
                .Alias = Nome
                ' An empty Tabela marks the column as defined in code, so RetornaSintaxeSQL never
                ' looks it up; Nome stays unset and the name lives only in Alias.
                .Tabela = String.Empty
                .Tipo = Tipo
                .Tamanho = Tamanho
                .Escala = Escala
                ' Padrao means "read nullability from the schema", which a code-defined column has
                ' none of, so it throws and nothing is added.
                If ENulo = AceiteColunaSQL.Padrao Then
                    Throw New Exception("O valor do campo " & Nome & " não pode ser da forma default. Deve ser escolhido Nulo ou Não Nulo.")
                Else
                    .ENulo = ENulo
                End If

                ' By default Ordem is the list count before the add, giving 0, 1, 2 in call order;
                ' an explicit value may tie with another, and OrderBy keeps ties in insertion
                ' order.
                If Ordenacao = -1 Then
                    .Ordem = Me.ListaCampos.Count
                Else
                    .Ordem = Ordenacao
                End If
            End With
            ListaCampos.Add(itemColuna)
            Exit Sub
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AddColunaExiste(ByVal Nome As String, ByVal Tabela As String _
                         , Optional ByVal [Alias] As String = "" _
                         , Optional ByVal ENulo As AceiteColunaSQL = AceiteColunaSQL.Padrao _
                         , Optional ByVal Ordenacao As Integer = -1)
        Try
            Dim itemColuna As New DefinicaoColuna
            With itemColuna
                .Nome = Nome
                .Tabela = Tabela
                ' The default Padrao leaves nullability to IS_NULLABLE; Tipo, Tamanho and Escala
                ' stay unset until RetornaSintaxeSQL fills them, and an empty Alias falls back to
                ' Nome.
                .ENulo = ENulo
                If String.IsNullOrEmpty([Alias]) Then
                    .Alias = Nome
                Else
                    .Alias = [Alias]
                End If

                If Ordenacao = -1 Then
                    .Ordem = Me.ListaCampos.Count
                Else
                    .Ordem = Ordenacao
                End If
            End With
            ListaCampos.Add(itemColuna)
            Exit Sub
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function RetornaSintaxeSQL() As String
        Try
            Dim ColunasExiste = (From i In ListaCampos Where (Not String.IsNullOrEmpty(i.Tabela))).ToList() 'buscando inforações de colunas existentes
            Dim sb As New System.Text.StringBuilder

            sb.AppendLine("SELECT DISTINCT TABLE_NAME, COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE, IS_NULLABLE ")
            sb.AppendLine("FROM INFORMATION_SCHEMA.columns WITH (NOLOCK) ")
            ' Names and tables are trimmed and quoted, with single quotes doubled. The filter
            ' pairs every name with every table, so a row can match a table the name was not
            ' registered under; the loop below discards such rows.
            Dim Colunas = Join((From i In ListaCampos Where (Not String.IsNullOrEmpty(i.Nome)) Select Campo = "'" & i.Nome.Trim.Replace("'", "''") & "'").ToArray(), ",")
            Dim tabelas = Join((From i In ListaCampos Where (Not String.IsNullOrEmpty(i.Tabela)) Select Campo = "'" & i.Tabela.Trim.Replace("'", "''") & "'").ToArray(), ",")
            sb.AppendFormat("WHERE COLUMN_NAME IN ({0}) AND TABLE_NAME IN ({1}) ", Colunas, tabelas)
            ' The lookup only runs when some column names a table, so no query with an empty IN
            ' list is sent when every column was defined in code.
            If ColunasExiste.Count > 0 Then
            Dim BDREAD As New DAL.SqlClientEntity
            Dim rs As UAUADODB.Recordset = BDREAD.LoadSqlRecordset(sb.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Do Until rs.EOF = True
                With rs.Fields
                    Dim NameField As String = .Item("COLUMN_NAME").Value.ToString.ToLower
                    Dim NameTable As String = .Item("TABLE_NAME").Value.ToString.ToLower

                    ' The comparison is lowercase, and every matching definition is updated, so
                    ' one source column added twice under different aliases gets both filled from
                    ' one row.
                    For Each ColunaExiste In (From i In ListaCampos Where (Not String.IsNullOrEmpty(i.Tabela)) AndAlso i.Nome.ToLower = NameField AndAlso i.Tabela.ToLower = NameTable) 'garantindo somete colunas existete de varias em uma consulta somente
                        ' An explicit Nulo or NaoNulo is kept; only Padrao is replaced, with
                        ' NaoNulo when IS_NULLABLE is NO and Nulo otherwise.
                        If ColunaExiste.ENulo = AceiteColunaSQL.Padrao AndAlso .Item("IS_NULLABLE").Value = "NO" Then
                            ColunaExiste.ENulo = AceiteColunaSQL.NaoNulo
                        ElseIf ColunaExiste.ENulo = AceiteColunaSQL.Padrao Then
                            ColunaExiste.ENulo = AceiteColunaSQL.Nulo
                        End If
                        ColunaExiste.TipoColuna = .Item("DATA_TYPE").Value.ToString.ToUpper

                        ColunaExiste.Escala = CInt(MetodosGerais.Dbl(.Item("NUMERIC_SCALE").Value))

                        ' When the precision reads as zero, the character length becomes Tamanho.
                        ' For example, varchar(50) gives Tamanho 50, and numeric(18,2) gives
                        ' Tamanho 18 and Escala 2.
                        If MetodosGerais.Dbl(.Item("NUMERIC_PRECISION").Value) = 0 Then
                            ColunaExiste.Tamanho = CInt(MetodosGerais.Dbl(.Item("CHARACTER_MAXIMUM_LENGTH").Value))
                        Else
                            ColunaExiste.Tamanho = CInt(MetodosGerais.Dbl(.Item("NUMERIC_PRECISION").Value))
                        End If

                    Next
                End With
                rs.MoveNext()
            Loop
            End If

            sb = New Text.StringBuilder
            Dim Sp As String = String.Empty
            ' Only the column list is returned, one fragment per line, with a leading comma on
            ' every line after the first.
            For Each Coluna In ListaCampos.OrderBy(Function(i) i.Ordem)
                sb.AppendLine(Sp & Coluna.SintaxeColuna & " ")
                Sp = ","
            Next
            Return sb.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
#Region " IDisposable Support "
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' No resources are held here or in DefinicaoColuna, so disposal only sets the flag.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

End Class
