' Applies SQL Server schema changes (adding, altering and dropping columns, primary keys, foreign
' keys and nonclustered indexes) by building T-SQL text and running it through
' SqlClientEntity.ExecuteSql, with INFORMATION_SCHEMA and sys catalog queries deciding what exists
' before each change. A DDL instance carries state between calls in two lists:
' listaRelacionamentos holds constraints dropped by DropConstraintsDeColuna so they can be
' rebuilt, and listaIndices collects index scripts gathered by AlterColunaTabela before it drops a
' column's indexes. A column under key constraints can be changed by calling
' DropConstraintsDeColuna with recriarRelacionamento True, then AlterColunaTabela, then
' RecriarRelacionamentos, which rebuilds primary keys before foreign keys and then empties the
' list. Database errors in every public method reach the caller unchanged.
Option Explicit On

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Namespace ManutencaoBD

    ''' <summary>
    ''' AutoDual generates a dual COM interface from the public members, so COM clients can call
    ''' these methods and the two list properties by name or through the vtable.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class DDL
        Implements IDisposable

        ''' <summary>
        ''' Selects the action ManutencaoRelacionamento takes on a constraint; it is ComVisible so
        ''' COM callers can pass the values.
        ''' </summary>
        <ComVisible(True)>
        Public Enum TipoManutencao
            ''' <summary>
            ''' Adds a foreign key (WITH NOCHECK) in ManutencaoRelacionamento.
            ''' </summary>
            Criacao
            ''' <summary>
            ''' Drops the named constraint in ManutencaoRelacionamento, but only after
            ''' ExisteConstraint confirms it exists.
            ''' </summary>
            Exclusao
            ''' <summary>
            ''' ManutencaoRelacionamento has no branch for this value, so passing it runs no SQL.
            ''' </summary>
            Alteracao
        End Enum

        ''' <summary>
        ''' Receives one row per "Script" value returned by sp_GeraScriptIdxColuna; nothing in this
        ''' class runs or clears these scripts, so they build up across calls until a caller uses or
        ''' replaces the list.
        ''' </summary>
        Private _listaIndices As List(Of String)
        ''' <summary>
        ''' Set only by Dispose(True), after which repeated Dispose calls do nothing.
        ''' </summary>
        Private disposed As Boolean = False

        ''' <summary>
        ''' Both lists start empty from the constructor; assigning Nothing here would make
        ''' StoreIndicesDeColuna or the relationship methods fail on their first Add or For Each.
        ''' </summary>
        Public Property listaIndices As List(Of String)
            Get
                Return _listaIndices
            End Get
            Set(value As List(Of String))
                Me._listaIndices = value
            End Set
        End Property


        ''' <summary>
        ''' Queue of constraints waiting to be recreated: entries with an empty tabelaReferencia are
        ''' primary keys, the rest are foreign keys.
        ''' </summary>
        Private _listaRelacionamentos As List(Of Relacionamento)
        ''' <summary>
        ''' Filled by DropConstraintsDeColuna when recriarRelacionamento is True and emptied by
        ''' RecriarRelacionamentos after it succeeds.
        ''' </summary>
        Public Property listaRelacionamentos As List(Of Relacionamento)
            Get
                Return Me._listaRelacionamentos
            End Get
            Set(value As List(Of Relacionamento))
                Me._listaRelacionamentos = value
            End Set
        End Property

        ''' <summary>
        ''' Creates both lists so callers can Add to them immediately.
        ''' </summary>
        Sub New()
            Me.listaIndices = New List(Of String)()
            Me.listaRelacionamentos = New List(Of Relacionamento)()
        End Sub

        ''' <summary>
        ''' colunas is placed after ADD exactly as given, so it may hold one definition or a
        ''' comma-separated list; for example ("Tabela1", "Obs VARCHAR(50), Flag BIT") runs "ALTER
        ''' TABLE Tabela1 ADD Obs VARCHAR(50), Flag BIT". There is no existence check, so SQL Server
        ''' raises an error if a column already exists.
        ''' </summary>
        Public Sub AddColunaTabela(nomeTabela As String, colunas As String)
            Try
                Dim uau As New SqlClientEntity
                ' Each method creates its own SqlClientEntity for the statements it runs.
                uau.ExecuteSql("ALTER TABLE " & nomeTabela & " ADD " & colunas, Nothing, CommandTypeEnum.AdCmdText, 0)
            Catch ex As Exception

                ' Throw with no argument rethrows the original exception with its stack trace, as
                ' every catch block in this class does.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Adds a single column only when it is absent, which makes the call repeatable. For
        ''' ("Cliente", "Email", "VARCHAR(100)") the script is an IF NOT EXISTS over
        ''' INFORMATION_SCHEMA.COLUMNS followed by "ALTER TABLE Cliente ADD Email VARCHAR(100)".
        ''' </summary>
        Public Sub AddUmaColunaTabela(nomeTabela As String, coluna As String, tipoColuna As String)
            Dim script As New StringBuilder
            Dim uau As New SqlClientEntity

            Try

                With script
                    .AppendLine()
                    .AppendLine("IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.COLUMNS  ")
                    ' UPPER on both sides makes the name match ignore case, whatever collation the
                    ' database uses.
                    .AppendLine(String.Format("            WHERE UPPER(TABLE_NAME) = UPPER('{0}') ", nomeTabela))
                    .AppendLine(String.Format("            AND  UPPER(COLUMN_NAME) = UPPER('{0}')) ", coluna))
                    ' The ALTER is the single statement governed by the IF, so when the column
                    ' exists the whole batch does nothing.
                    .AppendLine(String.Format("            ALTER TABLE {0} ADD  {1} {2}", nomeTabela, coluna, tipoColuna))
                End With

                uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' coluna is a full column definition; its first space-separated word is taken as the
        ''' column name. For "Valor DECIMAL(18,2) NULL", nomeColuna is "Valor" and the statement is
        ''' "ALTER TABLE Tabela1 ALTER COLUMN Valor DECIMAL(18,2) NULL". Constraints on the column
        ''' are not touched here; DropConstraintsDeColuna handles them beforehand.
        ''' </summary>
        Public Sub AlterColunaTabela(nomeTabela As String, coluna As String)
            Try
                Dim dt As New Recordset
                Dim uau As New SqlClientEntity
                Dim parametros As New ListDictionary
                Dim nomeColuna As String = coluna.Split(" "c).First

                ' Index scripts are requested first, while the column's indexes still exist,
                ' because the next call drops them.
                StoreIndicesDeColuna(nomeTabela, nomeColuna)
                ' Removes the nonclustered non-unique indexes on the column before the type
                ' change.
                DropIndiceDeColuna(nomeTabela, nomeColuna)

                uau.ExecuteSql("ALTER TABLE " & nomeTabela & " ALTER COLUMN " & coluna, Nothing, CommandTypeEnum.AdCmdText, 0)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds every queued constraint in two passes, then clears the queue.
        ''' </summary>
        Public Sub RecriarRelacionamentos()
            Try
                Dim uau As New SqlClientEntity
                For Each item In Me.listaRelacionamentos
                    ' An entry with no tabelaReferencia is a primary key; it is created only when
                    ' the table has no primary key yet, since a table holds at most one.
                    If String.IsNullOrEmpty(item.tabelaReferencia) AndAlso GetPrimaryKeyDeTabela(item.tabela).Count = 0 Then
                        ' campos is joined with commas, so {"Empresa","Codigo"} with name PK_X on
                        ' Tabela1 gives "ALTER TABLE Tabela1 ADD CONSTRAINT PK_X PRIMARY KEY
                        ' (Empresa,Codigo)".
                        uau.ExecuteSql("ALTER TABLE " & item.tabela & " ADD CONSTRAINT " & item.nomeRelacionamento & " PRIMARY KEY (" & String.Join(",", item.campos) & ")", Nothing, CommandTypeEnum.AdCmdText, 0)
                    End If
                Next
                ' Foreign keys come second because SQL Server requires a primary key or unique
                ' constraint on the referenced columns before a foreign key can point at them.
                For Each item In Me.listaRelacionamentos
                    If Not String.IsNullOrEmpty(item.tabelaReferencia) Then
                        ManutencaoRelacionamento(item.tabela, item.nomeRelacionamento, String.Join(",", item.campos), item.tabelaReferencia, String.Join(",", item.camposReferencia), TipoManutencao.Criacao)
                    End If
                Next
                ' Reached only when both passes succeed; after an exception the list still holds
                ' every entry, including any already recreated.
                Me.listaRelacionamentos.Clear()
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Drops indexes on the column, then drops the column only if INFORMATION_SCHEMA.COLUMNS
        ''' lists it for that table, so dropping a missing column does nothing. Constraints on the
        ''' column are not removed here; SQL Server rejects the DROP COLUMN while any remain.
        ''' </summary>
        Public Sub DropColunaTabela(nomeTabela As String, coluna As String)
            Try
                Dim uau As New SqlClientEntity
                Dim listRelacionamentos As New List(Of String)
                Dim relacionamentos As New List(Of Relacionamento)
                Dim nomeColuna As String = coluna.Split(" "c).First

                ' Indexes must go first because SQL Server refuses to drop a column that an index
                ' still uses.
                DropIndiceDeColuna(nomeTabela, coluna)

                uau.ExecuteSql("IF EXISTS(SELECT * FROM INFORMATION_SCHEMA.[COLUMNS] AS c WHERE c.TABLE_NAME = '" & nomeTabela & "' AND c.COLUMN_NAME = '" & coluna & "') ALTER TABLE " & nomeTabela & " DROP COLUMN " & coluna, Nothing, CommandTypeEnum.AdCmdText, 0)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Handles both creating and dropping a relationship under one signature. Creation uses
        ''' every argument; dropping uses only nomeTabela and nomeRelacionamento, which lets
        ''' DropPrimaryKey pass empty strings for the rest.
        ''' </summary>
        Public Sub ManutencaoRelacionamento(nomeTabela As String, nomeRelacionamento As String, campos As String, nomeTabelaReferencia As String, camposReferencia As String, tipoManutencao As TipoManutencao)
            Try
                Dim script As New StringBuilder
                Dim uau As New SqlClientEntity

                If tipoManutencao = TipoManutencao.Criacao Then

                    ' WITH NOCHECK adds the foreign key without validating existing rows, so rows
                    ' that break the new key do not block creation.
                    script.AppendLine("ALTER TABLE " & nomeTabela & " WITH NOCHECK ADD CONSTRAINT " & nomeRelacionamento)
                    script.AppendLine(" FOREIGN KEY (" & campos & ")")
                    ' camposReferencia pairs with campos by position: "ClienteId" against "Id"
                    ' yields FOREIGN KEY (ClienteId) REFERENCES Cliente (Id).
                    script.AppendLine(" REFERENCES " & nomeTabelaReferencia & " (" & camposReferencia & ")")

                    uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)

                ElseIf tipoManutencao = TipoManutencao.Exclusao AndAlso ExisteConstraint(nomeRelacionamento) Then

                    script.AppendLine("ALTER TABLE " & nomeTabela & " DROP CONSTRAINT " & nomeRelacionamento)

                    uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)

                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Replaces the table's primary key with one named "PK_" plus the table name, so "Cliente"
        ''' gives PK_Cliente; camposChave is a comma-separated column list such as "Id,Tipo".
        ''' </summary>
        Public Sub AddPrimaryKey(ByVal nomeTabela As String, camposChave As String)
            Try
                Dim nomePk As String = "PK_" & nomeTabela
                Dim uau As New SqlClientEntity

                ' Any existing primary key is dropped first because a table can hold only one.
                DropPrimaryKey(nomeTabela)
                uau.ExecuteSql("ALTER TABLE " & nomeTabela & " ADD CONSTRAINT " & nomePk & " PRIMARY KEY (" & camposChave & ")", Nothing, CommandTypeEnum.AdCmdText, 0)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Drops each primary key constraint found for the table; when none exists the loop body
        ''' never runs.
        ''' </summary>
        Public Sub DropPrimaryKey(nomeTabela As String)
            Try
                Dim primaryKeys As New List(Of String)

                primaryKeys = GetPrimaryKeyDeTabela(nomeTabela)

                For Each item In primaryKeys
                    ' Only the table and constraint name matter for Exclusao, so the field
                    ' arguments are left empty.
                    ManutencaoRelacionamento(nomeTabela, item, "", "", "", TipoManutencao.Exclusao)
                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Finds the constraints on a column, records their definitions, and drops them. When
        ''' recriarRelacionamento is True the definitions are appended to listaRelacionamentos for
        ''' RecriarRelacionamentos; when False they go to a local list and are lost once the method
        ''' returns. Only the first word of coluna is used as the column name.
        ''' </summary>
        Public Sub DropConstraintsDeColuna(nomeTabela As String, coluna As String, recriarRelacionamento As Boolean)
            Try
                Dim listaConstraints As New List(Of String)
                Dim uau As New SqlClientEntity
                Dim listRelacionamentos As New List(Of String)
                Dim relacionamento As New Relacionamento
                Dim nomeColuna As String = coluna.Split(" "c).First
                Dim relacionamentos As New List(Of Relacionamento)

                ' Returns foreign keys on either side of the column, plus key constraints of
                ' nomeTabela that such foreign keys reference.
                listRelacionamentos.AddRange(GetConstraintsDeColuna(nomeTabela, nomeColuna))

                For Each item In listRelacionamentos
                    relacionamento = New Relacionamento
                    ' GetRelacionamentos reads only referential constraints, so for a primary key
                    ' or unique constraint it returns Nothing.
                    relacionamento = GetRelacionamentos(item)
                    ' A primary key gets its own Relacionamento: table, name and ordered key
                    ' columns, with tabelaReferencia left unset so RecriarRelacionamentos treats
                    ' it as a primary key.
                    If RetornaTipoConstraint(item) = "PRIMARY KEY" Then
                        If relacionamento Is Nothing Then relacionamento = New Relacionamento
                        relacionamento.nomeRelacionamento = item
                        relacionamento.tabela = nomeTabela
                        relacionamento.campos.AddRange(GetColunasPrimaryKey(nomeTabela, item))
                    End If
                    If recriarRelacionamento Then
                        ' A referenced unique constraint is neither a foreign key nor PRIMARY KEY,
                        ' so relacionamento stays Nothing and that constraint is neither queued
                        ' nor dropped.
                        If relacionamento IsNot Nothing Then
                            Me.listaRelacionamentos.Add(relacionamento)
                        End If
                    Else
                        If relacionamento IsNot Nothing Then relacionamentos.Add(CType(relacionamento, Relacionamento))
                    End If
                Next

                ' When recreating, the loop covers the whole listaRelacionamentos, including
                ' entries from earlier calls that were already dropped; ManutencaoRelacionamento's
                ' existence check skips those. Drops run in the order names were returned, and SQL
                ' Server refuses to drop a primary key that a foreign key still references.
                For Each item In CType(IIf(recriarRelacionamento, Me.listaRelacionamentos, relacionamentos), List(Of Relacionamento))
                    ManutencaoRelacionamento(item.tabela, item.nomeRelacionamento, String.Join(",", item.campos), item.tabelaReferencia, String.Join(",", item.camposReferencia), TipoManutencao.Exclusao)
                Next

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Counts constraints by name across all tables and schemas, and returns True only when the
        ''' count is exactly 1.
        ''' </summary>
        Private Function ExisteConstraint(constraint As String) As Boolean
            Try
                Dim uau As New SqlClientEntity

                Dim dt As Recordset = uau.ExecuteSql("SELECT COUNT(*) As EXISTE FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS WHERE CONSTRAINT_NAME ='" & constraint & "'", Nothing, CommandTypeEnum.AdCmdText, 0)

                If dt.Fields.Item("EXISTE").Value = 1 Then

                    Return True

                Else

                    Return False

                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns True when sys.indexes has at least one row with that index name on a table whose
        ''' name matches nomeTabela.
        ''' </summary>
        Private Function ExisteIndex(nomeTabela As String, nomeIndice As String) As Boolean
            Try
                Dim uau As New SqlClientEntity

                Dim dt As Recordset = uau.ExecuteSql("SELECT * FROM sys.indexes WHERE name = '" & nomeIndice & "' AND OBJECT_NAME(object_id)='" & nomeTabela & "'", Nothing, CommandTypeEnum.AdCmdText, 0)
                If dt.EOF Then
                    Return False
                Else
                    Return True
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Drops every index on a user table (XTYPE 'U') that is nonclustered (type 2), non-unique
        ''' and not hypothetical and that contains the column. Table and column names are matched
        ''' case-insensitively. Clustered and unique indexes, including those behind primary keys
        ''' and unique constraints, are left in place.
        ''' </summary>
        Private Sub DropIndiceDeColuna(nomeTabela As String, nomeColuna As String)
            Try

                Dim dt As Recordset
                Dim script As New StringBuilder
                Dim uau As New SqlClientEntity

                With script
                    .AppendLine("Select i.name From sys.indexes AS i ")
                    .AppendLine("INNER Join SYSOBJECTS         AS O ")
                    .AppendLine("On  I.[object_id] = O.ID ")
                    .AppendLine("INNER Join sys.index_columns  AS ic ")
                    ' This join keeps index_columns rows that are key columns or included columns,
                    ' so an index matches whether the column is in its key or only in INCLUDE.
                    .AppendLine("On  ( ic.column_id > 0 ")
                    .AppendLine("And ( ic.key_ordinal > 0 ")
                    .AppendLine("Or ic.partition_ordinal = 0 ")
                    .AppendLine("Or ic.is_included_column != 0 )) ")
                    .AppendLine("And ( ic.index_id = CAST(i.index_id As INT) ")
                    .AppendLine("And ic.object_id = i.[object_id]) ")
                    .AppendLine("INNER Join sys.columns      AS sc ")
                    .AppendLine("On  sc.object_id = ic.object_id ")
                    .AppendLine("And sc.column_id = ic.column_id ")
                    .AppendLine("WHERE  O.XTYPE = 'U' ")
                    .AppendLine("And i.typE = 2 /* Non clustered*/ ")
                    .AppendLine("And i.is_unique = 0 ")
                    .AppendLine("And i.is_hypothetical = 0 ")
                    .AppendLine("And UPPER(OBJECT_NAME(i.[object_id])) = UPPER('" & nomeTabela & "') ")
                    .AppendLine("And UPPER(sc.name) = UPPER('" & nomeColuna & "')")
                End With

                dt = uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)

                While Not dt.EOF
                    If String.IsNullOrEmpty(dt.Fields.Item("name").Value) = False Then
                        ' The index name is wrapped in brackets, so names with spaces or reserved
                        ' words still work in DROP INDEX.
                        uau.ExecuteSql("DROP INDEX [" & dt.Fields.Item("name").Value & "] ON  " & nomeTabela, Nothing, CommandTypeEnum.AdCmdText, 0)
                        dt.MoveNext()
                    End If
                End While

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Runs the stored procedure sp_GeraScriptIdxColuna with the table and column names and
        ''' appends each returned "Script" value to listaIndices, keeping scripts from earlier
        ''' calls.
        ''' </summary>
        Private Sub StoreIndicesDeColuna(nomeTabela As String, nomeColuna As String)

            Try

                Dim dt As New Recordset
                Dim uau As New SqlClientEntity
                Dim parametros As New ListDictionary


                parametros.Add(UAUADODBUtil.CriaADODBAParameter("Tabela", Data.SqlDbType.VarChar, 4000), nomeTabela)
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("Coluna", Data.SqlDbType.VarChar, 4000), nomeColuna)

                dt = uau.ExecuteSql("sp_GeraScriptIdxColuna", parametros, CommandTypeEnum.AdCmdStoredProc, 0)

                While Not dt.EOF
                    Me.listaIndices.Add(dt.Fields.Item("Script").Value)
                    dt.MoveNext()
                End While

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds a list of constraint names tied to the column. The first query branch returns
        ''' foreign keys whose referenced column is nomeTabela.nomeColuna or whose referencing
        ''' column is nomeTabela.nomeColuna. The second returns, once each thanks to DISTINCT, the
        ''' key constraint on nomeTabela that those incoming foreign keys point to. A primary key
        ''' that no foreign key references through this column is not returned.
        ''' </summary>
        Private Function GetConstraintsDeColuna(nomeTabela As String, nomeColuna As String) As List(Of String)
            Try

                Dim dt As New Recordset
                Dim uau As New SqlClientEntity
                Dim script As New StringBuilder
                Dim listRelacionamentos As New List(Of String)

                With script
                    .AppendLine("SELECT fk.name AS CONSTRAINT_NAME")
                    .AppendLine(" From sys.objects o1")
                    .AppendLine(" INNER JOIN sys.foreign_keys fk")
                    .AppendLine(" On o1.object_id = fk.parent_object_id")
                    .AppendLine(" INNER JOIN sys.foreign_key_columns fkc")
                    .AppendLine(" On fk.object_id = fkc.constraint_object_id")
                    .AppendLine(" INNER JOIN sys.columns c1")
                    .AppendLine(" On fkc.parent_object_id = c1.object_id")
                    .AppendLine(" And fkc.parent_column_id = C1.column_id")
                    .AppendLine(" INNER JOIN sys.columns c2")
                    .AppendLine(" ON fkc.referenced_object_id = c2.object_id")
                    .AppendLine(" And fkc.referenced_column_id = c2.column_id")
                    .AppendLine(" INNER JOIN sys.objects o2")
                    .AppendLine(" On fk.referenced_object_id = o2.object_id")
                    .AppendLine(" INNER JOIN sys.key_constraints pk")
                    .AppendLine(" On fk.referenced_object_id = pk.parent_object_id")
                    .AppendLine(" And fk.key_index_id = pk.unique_index_id")
                    ' AND binds tighter than OR, so this reads as (referenced side matches) OR
                    ' (referencing side matches).
                    .AppendLine(" WHERE o2.name = '" & nomeTabela & "' AND c2.name = '" & nomeColuna & "'")
                    .AppendLine(" Or (o1.name = '" & nomeTabela & "' AND c1.name = '" & nomeColuna & "')")
                    ' UNION ALL keeps duplicates between the two branches, and no ORDER BY fixes
                    ' the row order.
                    .AppendLine(" UNION ALL")
                    .AppendLine(" Select DISTINCT")
                    .AppendLine(" pk.name AS CONSTRAINT_NAME")
                    .AppendLine(" From sys.objects o1")
                    .AppendLine(" INNER JOIN sys.foreign_keys fk")
                    .AppendLine(" On o1.object_id = fk.parent_object_id")
                    .AppendLine(" INNER JOIN sys.foreign_key_columns fkc")
                    .AppendLine(" On fk.object_id = fkc.constraint_object_id")
                    .AppendLine(" INNER JOIN sys.columns c1")
                    .AppendLine(" On fkc.parent_object_id = c1.object_id")
                    .AppendLine(" And fkc.parent_column_id = C1.column_id")
                    .AppendLine(" INNER JOIN sys.columns c2")
                    .AppendLine(" ON fkc.referenced_object_id = c2.object_id")
                    .AppendLine(" And fkc.referenced_column_id = c2.column_id")
                    .AppendLine(" INNER JOIN sys.objects o2")
                    .AppendLine(" On fk.referenced_object_id = o2.object_id")
                    .AppendLine(" INNER JOIN sys.key_constraints pk")
                    .AppendLine(" On fk.referenced_object_id = pk.parent_object_id")
                    .AppendLine(" And fk.key_index_id = pk.unique_index_id")
                    .AppendLine(" WHERE o2.name = '" & nomeTabela & "' AND c2.name = '" & nomeColuna & "'")
                End With

                dt = uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)

                While Not dt.EOF
                    listRelacionamentos.Add(dt.Fields.Item("CONSTRAINT_NAME").Value)
                    dt.MoveNext()
                End While

                Return listRelacionamentos

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' DISTINCT collapses the one-row-per-column output of KEY_COLUMN_USAGE; a primary key over
        ''' (Id, Tipo) gives two rows but one name. Only TABLE_NAME is matched, so same-named tables
        ''' in different schemas all contribute.
        ''' </summary>
        Private Function GetPrimaryKeyDeTabela(nomeTabela As String) As List(Of String)
            Try
                Dim script As New StringBuilder
                Dim dt As New Recordset
                Dim uau As New SqlClientEntity
                Dim primaryKeys As New List(Of String)

                script.AppendLine("Select DISTINCT CONSTRAINT_NAME AS pkName")
                script.AppendLine(" From INFORMATION_SCHEMA.KEY_COLUMN_USAGE")
                ' OBJECTPROPERTY with IsPrimaryKey keeps only primary key constraints, dropping
                ' foreign keys and unique constraints that also appear in KEY_COLUMN_USAGE.
                script.AppendLine(" Where OBJECTPROPERTY(OBJECT_ID(CONSTRAINT_SCHEMA + '.' + QUOTENAME(CONSTRAINT_NAME)), 'IsPrimaryKey') = 1")
                script.AppendLine(" And TABLE_NAME = '" & nomeTabela & "'")

                dt = uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)

                While Not dt.EOF
                    primaryKeys.Add(dt.Fields.Item("pkName").Value)
                    dt.MoveNext()
                End While

                Return primaryKeys

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the constraint's columns in key order via a parameterized query. ORDER BY
        ''' ORDINAL_POSITION makes a recreated key keep its original column order; PK_X on (Empresa,
        ''' Codigo) yields {"Empresa","Codigo"}. There is no catch block, so errors propagate just
        ''' as they do elsewhere.
        ''' </summary>
        Private Function GetColunasPrimaryKey(nomeTabela As String, nomeConstraint As String) As List(Of String)
            Dim uau As New SqlClientEntity
            Dim colunas As New List(Of String)
            Dim parametros As New ListDictionary
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Tabela", Data.SqlDbType.VarChar, 128), nomeTabela)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@NomeConstraint", Data.SqlDbType.VarChar, 128), nomeConstraint)
            Dim dt As Recordset = uau.ExecuteSql("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.KEY_COLUMN_USAGE WHERE TABLE_NAME = @Tabela AND CONSTRAINT_NAME = @NomeConstraint ORDER BY ORDINAL_POSITION", parametros, CommandTypeEnum.AdCmdText, 0)
            While Not dt.EOF
                colunas.Add(CType(dt.Fields.Item("COLUMN_NAME").Value, String))
                dt.MoveNext()
            End While
            Return colunas
        End Function

        ''' <summary>
        ''' Rebuilds a foreign key's definition from INFORMATION_SCHEMA. The join through
        ''' REFERENTIAL_CONSTRAINTS yields rows only for foreign keys, and pairing KCU2 on the same
        ''' ORDINAL_POSITION lines each referencing column up with its referenced column. FK_A from
        ''' (ClienteId) to Cliente(Id) gives tabela set to the owning table, tabelaReferencia
        ''' "Cliente", campos {"ClienteId"} and camposReferencia {"Id"}.
        ''' </summary>
        Private Function GetRelacionamentos(nomeConstraint As String) As Relacionamento
            Try
                Dim script As New StringBuilder
                Dim dt As New Recordset
                Dim relacionamento As New Relacionamento
                Dim uau As New SqlClientEntity

                script.AppendLine("Select KCU1.TABLE_NAME AS nomeTabela")
                script.AppendLine(" ,KCU1.CONSTRAINT_NAME AS nomeRelacionamento")
                script.AppendLine(" ,KCU2.TABLE_NAME AS tabelaReferencia")
                script.AppendLine(" ,KCU1.COLUMN_NAME AS campos")
                script.AppendLine(" ,KCU2.COLUMN_NAME AS camposReferencia")
                script.AppendLine(" ,tc.CONSTRAINT_TYPE AS tipoConstraint")
                script.AppendLine(" From INFORMATION_SCHEMA.REFERENTIAL_CONSTRAINTS AS RC")
                script.AppendLine(" INNER Join INFORMATION_SCHEMA.KEY_COLUMN_USAGE AS KCU1")
                script.AppendLine(" On KCU1.CONSTRAINT_CATALOG = RC.CONSTRAINT_CATALOG")
                script.AppendLine(" And KCU1.CONSTRAINT_SCHEMA = RC.CONSTRAINT_SCHEMA")
                script.AppendLine(" And KCU1.CONSTRAINT_NAME = RC.CONSTRAINT_NAME")
                script.AppendLine(" INNER JOIN INFORMATION_SCHEMA.TABLE_CONSTRAINTS AS tc")
                script.AppendLine(" On tc.CONSTRAINT_CATALOG = KCU1.CONSTRAINT_CATALOG")
                script.AppendLine(" And tc.CONSTRAINT_SCHEMA = KCU1.CONSTRAINT_SCHEMA")
                script.AppendLine(" And tc.CONSTRAINT_NAME = KCU1.CONSTRAINT_NAME")
                script.AppendLine(" INNER Join INFORMATION_SCHEMA.KEY_COLUMN_USAGE AS KCU2")
                script.AppendLine(" On KCU2.CONSTRAINT_CATALOG = RC.UNIQUE_CONSTRAINT_CATALOG")
                script.AppendLine(" And KCU2.CONSTRAINT_SCHEMA = RC.UNIQUE_CONSTRAINT_SCHEMA")
                script.AppendLine(" And KCU2.CONSTRAINT_NAME = RC.UNIQUE_CONSTRAINT_NAME")
                script.AppendLine(" And KCU2.ORDINAL_POSITION = KCU1.ORDINAL_POSITION ")
                script.AppendLine(" WHERE KCU1.CONSTRAINT_NAME = '" & nomeConstraint & "'")
                script.AppendLine(" ORDER BY KCU1.ORDINAL_POSITION")

                dt = uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)


                While Not dt.EOF

                    ' Header fields come from the first row only; every row, the first included,
                    ' adds one column pair, so campos and camposReferencia stay aligned.
                    If dt.AbsolutePosition = 1 Then
                        relacionamento.tabela = CType(dt.Fields.Item("nomeTabela").Value, String)
                        relacionamento.tabelaReferencia = CType(dt.Fields.Item("tabelaReferencia").Value, String)
                        relacionamento.nomeRelacionamento = CType(dt.Fields.Item("nomeRelacionamento").Value, String)
                        relacionamento.campos.Add(CType(dt.Fields.Item("campos").Value, String))
                        relacionamento.camposReferencia.Add(CType(dt.Fields.Item("camposReferencia").Value, String))
                    Else
                        relacionamento.campos.Add(CType(dt.Fields.Item("campos").Value, String))
                        relacionamento.camposReferencia.Add(CType(dt.Fields.Item("camposReferencia").Value, String))
                    End If

                    dt.MoveNext()
                End While

                ' nomeRelacionamento is set only when a row was read, so an unset name means the
                ' constraint was not a foreign key or does not exist, and the caller receives
                ' Nothing.
                If relacionamento.nomeRelacionamento Is Nothing Then
                    Return Nothing
                Else
                    Return relacionamento
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Produces the same Relacionamento shape as GetRelacionamentos from sys catalog views.
        ''' Rows come only from foreign key columns that belong to at least one index on the
        ''' referencing table, so a column in several indexes adds several rows, while a foreign key
        ''' with no indexed column yields Nothing.
        ''' </summary>
        Private Function GetRelacionamentosPK(nomeConstraint As String) As Relacionamento
            Try
                Dim script As New StringBuilder
                Dim dt As New Recordset
                Dim relacionamento As New Relacionamento
                Dim uau As New SqlClientEntity

                script.AppendLine("SELECT t.name as nomeTabela,")
                script.AppendLine(" OBJECT_NAME(fkc.constraint_object_id) As nomeRelacionamento,")
                script.AppendLine(" OBJECT_NAME(fkc.referenced_object_id) tabelaReferencia,")
                script.AppendLine(" c.name as campos, c2.name AS camposReferencia")
                script.AppendLine(" From sys.foreign_key_columns fkc")
                script.AppendLine(" INNER Join sys.index_columns ic ON ic.object_id = fkc.parent_object_id")
                script.AppendLine(" And ic.column_id = fkc.parent_column_id")
                script.AppendLine(" INNER Join sys.indexes i ON i.index_id = ic.index_id")
                script.AppendLine(" And i.object_id = ic.object_id")
                script.AppendLine(" INNER Join sys.columns c ON c.object_id = ic.object_id")
                script.AppendLine(" And c.column_id = ic.column_id")
                script.AppendLine(" INNER Join sys.tables t ON t.object_id = c.object_id")
                script.AppendLine(" INNER Join sys.schemas sc ON sc.schema_id = t.schema_id")
                script.AppendLine(" INNER Join sys.columns c2 ON fkc.referenced_object_id = c2.object_id")
                script.AppendLine(" And fkc.referenced_column_id = c2.column_id")
                script.AppendLine(" WHERE OBJECT_NAME(fkc.constraint_object_id) = '" & nomeConstraint & "'")

                dt = uau.ExecuteSql(script.ToString, Nothing, CommandTypeEnum.AdCmdText, 0)

                While Not dt.EOF

                    If dt.AbsolutePosition = 1 Then
                        relacionamento.tabela = CType(dt.Fields.Item("nomeTabela").Value, String)
                        relacionamento.tabelaReferencia = CType(dt.Fields.Item("tabelaReferencia").Value, String)
                        relacionamento.nomeRelacionamento = CType(dt.Fields.Item("nomeRelacionamento").Value, String)
                        relacionamento.campos.Add(CType(dt.Fields.Item("campos").Value, String))
                        relacionamento.camposReferencia.Add(CType(dt.Fields.Item("camposReferencia").Value, String))
                    Else
                        relacionamento.campos.Add(CType(dt.Fields.Item("campos").Value, String))
                        relacionamento.camposReferencia.Add(CType(dt.Fields.Item("camposReferencia").Value, String))
                    End If

                    dt.MoveNext()
                End While

                If relacionamento.nomeRelacionamento Is Nothing Then
                    Return Nothing
                Else
                    Return relacionamento
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the CONSTRAINT_TYPE text for the name, such as "PRIMARY KEY", "FOREIGN KEY" or
        ''' "UNIQUE", taken from the first matching row; an empty string means no row was found.
        ''' DropConstraintsDeColuna compares the result with "PRIMARY KEY".
        ''' </summary>
        Private Function RetornaTipoConstraint(constraint As String) As String
            Try
                Dim uau As New SqlClientEntity

                Dim dt As Recordset = uau.ExecuteSql("SELECT CONSTRAINT_TYPE AS tipoConstraint FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS WHERE CONSTRAINT_NAME = '" & constraint & "'", Nothing, CommandTypeEnum.AdCmdText, 0)

                If dt.RecordCount > 0 Then
                    Return dt.Fields.Item("tipoConstraint").Value
                Else
                    Return String.Empty
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Standard dispose pattern; in this class its only effect is setting disposed, and
        ''' SuppressFinalize tells the runtime not to call a finalizer for this object.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ' Dispose(ByVal disposing As Boolean) executes in two distinct scenarios.
        ' If disposing equals true, the method has been called directly
        ' or indirectly by a user's code. Managed and unmanaged resources
        ' can be disposed.
        ' If disposing equals false, the method has been called by the 
        ' runtime from inside the finalizer and you should not reference 
        ' other objects. Only unmanaged resources can be disposed.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' Check to see if Dispose has already been called.
            If Not Me.disposed Then
                ' If disposing equals true, dispose all managed 
                ' and unmanaged resources.
                If disposing Then
                    ' Note disposing has been done.
                    Me.disposed = True
                End If

            End If
        End Sub
    End Class

End Namespace
