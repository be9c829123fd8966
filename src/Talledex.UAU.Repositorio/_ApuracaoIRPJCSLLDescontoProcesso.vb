' Maps the ApuracaoIRPJCSLLDescontoProcesso table onto a SqlClientEntity. Typed properties read
' and write the current recordset row, string twins turn an empty string into NULL, and an
' info-object layer adds, inserts, alters, deletes and reads rows. Every SQL statement built here
' takes the table name from QuerySource and ADO parameters from the nested Parameters class, with
' Num_aicdp as both primary key and identity. The Where, Aggregate and Joins properties lazily
' build helper clauses that register conditions on the base Query, and each helper caches what it
' registered until its reset or clear method drops that cache. The ColumnNames constants, the
' COM-visible column name class and the string literals passed to GetField all spell the same
' seven column names, so a rename must change all of them together.
Imports Talledex.UAU
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Public MustInherit Class _ApuracaoIRPJCSLLDescontoProcesso
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one cached UAUADODB.Field slot per column; every typed property access hands its slot
    ''' and the column name to GetField.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Built on the first read of Where and kept for the entity's life, so conditions cached in it
    ''' stay until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on the first read of Aggregate and kept for the entity's life, so aggregate parameters
    ''' cached in it stay until AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which is the one place in this class that hands it to
    ''' Query.SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource must be set before any load or command is built, because LoadAll,
    ''' LoadByPrimaryKey and the insert and delete commands all take the table name from it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ApuracaoIRPJCSLLDescontoProcesso"
    End Sub

    ''' <summary>
    ''' Adds an empty row with nothing copied in; the overload taking an info object further down
    ''' fills the row from that object.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every column of every row; parametros is Nothing because the text has no
    ''' placeholders to bind.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the declaration text for the Num_aicdp parameter first, then the SELECT, then appends
    ''' the base class's primary-key predicate. The loaded recordset therefore holds the one row
    ''' whose key equals Num_aicdp, or no row at all.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_aicdp As Integer) As Boolean
        Dim parametros As New ListDictionary
        Dim where As String = ""
        parametros.Add(Parameters.Num_aicdp, Num_aicdp)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & where, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method is kept per instance. Each entity therefore creates its
    ''' column-name object on the first call and returns that same object on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLDescontoProcessoColumnNames
        Static cvl As ApuracaoIRPJCSLLDescontoProcessoColumnNames
        If cvl Is Nothing Then
            cvl = New ApuracaoIRPJCSLLDescontoProcessoColumnNames
        End If
        Return cvl
    End Function

#Region "Properties"
    ''' <summary>
    ''' Each typed property reads or writes the current row's column through GetField, passing the
    ''' cached slot from fields and the column name. That name string must match the ColumnNames
    ''' constant exactly.
    ''' </summary>
    Public Overridable Property Num_aicdp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_aicdp, "Num_aicdp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_aicdp, "Num_aicdp"), Value)
        End Set
    End Property

    Public Overridable Property NumAicv_aicdp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAicv_aicdp, "NumAicv_aicdp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumAicv_aicdp, "NumAicv_aicdp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short here matches the SmallInt type this column is given in Parameters.
    ''' </summary>
    Public Overridable Property EmpresaProc_aicdp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_aicdp, "EmpresaProc_aicdp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_aicdp, "EmpresaProc_aicdp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter declares this column as VarChar with size 5.
    ''' </summary>
    Public Overridable Property ObraProc_aicdp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc_aicdp, "ObraProc_aicdp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraProc_aicdp, "ObraProc_aicdp"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_aicdp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_aicdp, "NumProc_aicdp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_aicdp, "NumProc_aicdp"), Value)
        End Set
    End Property

    Public Overridable Property NumParc_aicdp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumParc_aicdp, "NumParc_aicdp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumParc_aicdp, "NumParc_aicdp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double here, while its parameter is the only one built from the ADO adDouble type instead of
    ''' a SqlDbType.
    ''' </summary>
    Public Overridable Property ValRecFinanceira_aicdp() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRecFinanceira_aicdp, "ValRecFinanceira_aicdp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRecFinanceira_aicdp, "ValRecFinanceira_aicdp"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' The string twins map NULL to String.Empty on read and String.Empty to NULL on write. Any
    ''' other text is converted by the base SetIntegerAsString and then stored through the typed
    ''' property, so it follows the same GetField path.
    ''' </summary>
    Public Overridable Property s_Num_aicdp() As String
        Get
            ' The null test uses the column name before GetField runs, so a NULL column returns
            ' empty text rather than a converted default.
            If MyBase.IsColumnNull("Num_aicdp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aicdp, "Num_aicdp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string clears the column; a string of spaces goes on to the
            ' conversion instead.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_aicdp")
            Else
                ' Example: "42" is passed to SetIntegerAsString, and the value it returns is
                ' written by the Num_aicdp setter.
                Num_aicdp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAicv_aicdp() As String
        Get
            If MyBase.IsColumnNull("NumAicv_aicdp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicv_aicdp, "NumAicv_aicdp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumAicv_aicdp")
            Else
                NumAicv_aicdp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaProc_aicdp() As String
        Get
            If MyBase.IsColumnNull("EmpresaProc_aicdp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_aicdp, "EmpresaProc_aicdp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpresaProc_aicdp")
            Else
                EmpresaProc_aicdp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraProc_aicdp() As String
        Get
            If MyBase.IsColumnNull("ObraProc_aicdp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_aicdp, "ObraProc_aicdp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' For this text column an empty string cannot be stored as a value through this
            ' property. It becomes NULL, and only a non-empty string reaches the ObraProc_aicdp
            ' setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObraProc_aicdp")
            Else
                ObraProc_aicdp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_aicdp() As String
        Get
            If MyBase.IsColumnNull("NumProc_aicdp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_aicdp, "NumProc_aicdp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProc_aicdp")
            Else
                NumProc_aicdp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParc_aicdp() As String
        Get
            If MyBase.IsColumnNull("NumParc_aicdp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_aicdp, "NumParc_aicdp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumParc_aicdp")
            Else
                NumParc_aicdp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValRecFinanceira_aicdp() As String
        Get
            If MyBase.IsColumnNull("ValRecFinanceira_aicdp") Then
                Return String.Empty
            Else
                ' The text form of the number is whatever the base GetDoubleAsString produces; no
                ' formatting is applied here.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecFinanceira_aicdp, "ValRecFinanceira_aicdp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValRecFinanceira_aicdp")
            Else
                ValRecFinanceira_aicdp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns the same WhereClause on every read after the first. Conditions reached through it
    ''' register on Query and stay there until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Returns the same AggregateClause on every read after the first, so aggregate parameters
    ''' taken from it accumulate on Query until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT from the parameters CreateParameters appends. Num_aicdp is left out of the
    ''' column and value lists because the database assigns it, and its value is read back through
    ''' an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim colunas As New StringBuilder
        Dim valores As New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Each of the other six parameters adds one bracketed column, with the @ stripped, and one
        ' ? placeholder. Example: @NumAicv_aicdp becomes [NumAicv_aicdp], and the lists end up
        ' with six columns and "?,?,?,?,?,?".
        For Each param As UAUADODB.Parameter In cmd.Parameters
            If param.Name <> Parameters.Num_aicdp.Name Then
                colunas.Append("[")
                colunas.Append(param.Name.Replace("@", ""))
                colunas.Append("],")
                valores.Append("?,")
            End If
        Next
        ' Output direction lets the identity value selected after the INSERT flow back into this
        ' parameter.
        cmd.Parameters(Parameters.Num_aicdp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from both lists. ADO binds ? markers by
        ' position, so the final ? in SELECT ? = SCOPE_IDENTITY() lines up with Num_aicdp only
        ' because CreateParameters appends it last, after the six value parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1), "?")
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert, the key included; the SQL text itself comes
    ''' from the base GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is needed. The text is the declaration CriaDeclaracaoParametros
    ''' builds for it, followed by a DELETE limited by the base class's primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_aicdp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Order matters: GetInsertCommand pairs its ? placeholders with these parameters by position.
    ''' Num_aicdp must stay last so the trailing SCOPE_IDENTITY placeholder receives it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumAicv_aicdp)
        cmd.Parameters.Append(Parameters.EmpresaProc_aicdp)
        cmd.Parameters.Append(Parameters.ObraProc_aicdp)
        cmd.Parameters.Append(Parameters.NumProc_aicdp)
        cmd.Parameters.Append(Parameters.NumParc_aicdp)
        cmd.Parameters.Append(Parameters.ValRecFinanceira_aicdp)
        cmd.Parameters.Append(Parameters.Num_aicdp)
    End Sub

    ''' <summary>
    ''' The key and the identity are the same single column, which is why AddNew(info) does not copy
    ''' it and GetInsertCommand leaves it out of the column list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_aicdp"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        Return "Num_aicdp"
    End Function

    ''' <summary>
    ''' Moves the current row, so every later typed-property read or write acts on the row reached
    ''' here.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index at or past RowCount rewinds and moves RowCount - 1 times, ending on the last
        ' row; RowCount 5 and Index 7 makes 4 moves. A zero or negative Index stays on the first
        ' row. Otherwise Index moves from the start reach the row with that zero-based index, so
        ' the cost grows with Index.
        If Index >= MyBase.RowCount Then
            ' With an empty recordset RowCount is 0, so any Index of 0 or more takes this branch,
            ' and the loop from 0 to -2 makes no moves.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins once. Later reads return it without
    ''' registering it again, so joins added to it stay attached to the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Validation"
    ''' <summary>
    ''' Runs the not-null checks and rethrows whatever they raise; the bare Throw keeps the original
    ''' exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLDescontoProcessoInfo As ApuracaoIRPJCSLLDescontoProcessoInfo)
        Try
            ValidaDadosNotNull(objApuracaoIRPJCSLLDescontoProcessoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called with the key before either Delete overload does its work.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_aicdp As Integer)
    End Sub

    ''' <summary>
    ''' Raises ExceptionValoresInvalidos, with mensagem as its second argument, only when mensagem
    ''' is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLDescontoProcessoInfo As ApuracaoIRPJCSLLDescontoProcessoInfo)
        Dim mensagem As String = ""
        Try
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Info Methods"
    ''' <summary>
    ''' Either edits an already-loaded row that has the info's key or adds a new row. It then copies
    ''' the six non-key columns from the info into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLDescontoProcessoInfo As ApuracaoIRPJCSLLDescontoProcessoInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLDescontoProcessoInfo)
            ' With rows loaded, FindByPrimaryKey moves to the row matching the info's Num_aicdp.
            ' Example: with rows keyed 3 and 7, an info keyed 7 edits row 7 in place, while key 9
            ' leaves EOF true and a new row is added. With no rows loaded, a new row is added
            ' straight away.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLDescontoProcessoInfo)
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The first three columns carry NULL across as NULL, so a null in the info clears the
            ' row's value instead of writing a default.
            If objApuracaoIRPJCSLLDescontoProcessoInfo.IsColumnNull(objApuracaoIRPJCSLLDescontoProcessoInfo.ColumnNames().NumAicv_aicdp) Then
                MyBase.SetColumnNull(objApuracaoIRPJCSLLDescontoProcessoInfo.ColumnNames().NumAicv_aicdp)
            Else
                NumAicv_aicdp = objApuracaoIRPJCSLLDescontoProcessoInfo.NumAicv_aicdp
            End If
            If objApuracaoIRPJCSLLDescontoProcessoInfo.IsColumnNull(objApuracaoIRPJCSLLDescontoProcessoInfo.ColumnNames().EmpresaProc_aicdp) Then
                MyBase.SetColumnNull(objApuracaoIRPJCSLLDescontoProcessoInfo.ColumnNames().EmpresaProc_aicdp)
            Else
                EmpresaProc_aicdp = objApuracaoIRPJCSLLDescontoProcessoInfo.EmpresaProc_aicdp
            End If
            If objApuracaoIRPJCSLLDescontoProcessoInfo.IsColumnNull(objApuracaoIRPJCSLLDescontoProcessoInfo.ColumnNames().ObraProc_aicdp) Then
                MyBase.SetColumnNull(objApuracaoIRPJCSLLDescontoProcessoInfo.ColumnNames().ObraProc_aicdp)
            Else
                ObraProc_aicdp = objApuracaoIRPJCSLLDescontoProcessoInfo.ObraProc_aicdp
            End If
            ' These three columns are copied without a null test, so the info's values are written
            ' as they stand.
            NumProc_aicdp = objApuracaoIRPJCSLLDescontoProcessoInfo.NumProc_aicdp
            NumParc_aicdp = objApuracaoIRPJCSLLDescontoProcessoInfo.NumParc_aicdp
            ValRecFinanceira_aicdp = objApuracaoIRPJCSLLDescontoProcessoInfo.ValRecFinanceira_aicdp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base Insert run, then returns Num_aicdp read from the info. The result
    ''' is whatever key the info holds once the base call returns.
    ''' </summary>
    Public Overloads Function Insert(ByVal objApuracaoIRPJCSLLDescontoProcessoInfo As ApuracaoIRPJCSLLDescontoProcessoInfo) As Integer
        Try
            ValidaDados(objApuracaoIRPJCSLLDescontoProcessoInfo)
            MyBase.Insert(objApuracaoIRPJCSLLDescontoProcessoInfo)
            Return objApuracaoIRPJCSLLDescontoProcessoInfo.Num_aicdp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validation runs first, so an ExceptionValoresInvalidos stops the call before the base Alter
    ''' is reached.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objApuracaoIRPJCSLLDescontoProcessoInfo As ApuracaoIRPJCSLLDescontoProcessoInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLDescontoProcessoInfo)
            MyBase.Alter(objApuracaoIRPJCSLLDescontoProcessoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object with its other columns unset and passes it to the info
    ''' overload, so both paths share one delete routine.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_aicdp As Integer)
        Try
            ValidaDELETE(Num_aicdp)
            Dim objInfo As New ApuracaoIRPJCSLLDescontoProcessoInfo
            objInfo.Num_aicdp = Num_aicdp
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so the
    ''' loaded rows stay in step with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objApuracaoIRPJCSLLDescontoProcessoInfo As ApuracaoIRPJCSLLDescontoProcessoInfo)
        Dim objEntidade As New ApuracaoIRPJCSLLDescontoProcesso
        Try
            ValidaDELETE(objApuracaoIRPJCSLLDescontoProcessoInfo.Num_aicdp)
            MyBase.Delete(objApuracaoIRPJCSLLDescontoProcessoInfo)
            ' The local removal is skipped when no rows are loaded.
            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored after the row is removed, so the caller's current row and filter come
                ' back. If anything throws in between, the restore is not reached.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New ApuracaoIRPJCSLLDescontoProcessoInfo
                objInfo.Num_aicdp = objApuracaoIRPJCSLLDescontoProcessoInfo.Num_aicdp
                ' The lookup uses an info that holds only the key. Example: deleting key 7 from
                ' loaded rows 3, 7 and 9 finds row 7, removes it and accepts that change, leaving
                ' rows 3 and 9.
                MyBase.FindByPrimaryKey(objInfo)
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Both the delete and AcceptChanges pass adAffectCurrent, so they act on the
                    ' row FindByPrimaryKey reached.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ApuracaoIRPJCSLLDescontoProcessoInfo
        Dim objInfo As New ApuracaoIRPJCSLLDescontoProcessoInfo
        ' The block is skipped when BOF or EOF is true, which ADO reports when there is no current
        ' row. The returned info then holds no values.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' The key and the last three columns are copied without a null test. Only the three
            ' nullable columns are guarded, and the info's column is left unset when the row holds
            ' NULL.
            objInfo.Num_aicdp = Num_aicdp
            If Not MyBase.IsColumnNull("NumAicv_aicdp") Then
                objInfo.NumAicv_aicdp = NumAicv_aicdp
            End If
            If Not MyBase.IsColumnNull("EmpresaProc_aicdp") Then
                objInfo.EmpresaProc_aicdp = EmpresaProc_aicdp
            End If
            If Not MyBase.IsColumnNull("ObraProc_aicdp") Then
                objInfo.ObraProc_aicdp = ObraProc_aicdp
            End If
            objInfo.NumProc_aicdp = NumProc_aicdp
            objInfo.NumParc_aicdp = NumParc_aicdp
            objInfo.ValRecFinanceira_aicdp = ValRecFinanceira_aicdp
        End If
        Return objInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls UAUADODBUtil.CriaADODBAParameter on every get, so no parameter object is
    ''' cached in this class. The names carry the @ prefix that GetInsertCommand and
    ''' AddJoinCondition strip to get column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_aicdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_aicdp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAicv_aicdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAicv_aicdp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaProc_aicdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_aicdp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraProc_aicdp() As UAUADODB.Parameter
            Get
                ' ObraProc_aicdp is declared VarChar with size 5.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_aicdp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_aicdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_aicdp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_aicdp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_aicdp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValRecFinanceira_aicdp() As UAUADODB.Parameter
            Get
                ' The only parameter built from UAUADODB.DataTypeEnum instead of SqlDbType,
                ' through an overload that takes 18 and CShort(2) as further arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@ValRecFinanceira_aicdp", UAUADODB.DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

    End Class
#End Region

#Region "_ApuracaoIRPJCSLLDescontoProcessoColumnNames"
    ''' <summary>
    ''' Exposes the column names as instance properties through ComClass, because ColumnNames is
    ''' hidden from COM and holds only constants. ColumnNamesCOM hands out one instance of this
    ''' class per entity.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class ApuracaoIRPJCSLLDescontoProcessoColumnNames

        Public ReadOnly Property Num_aicdp() As String
            Get
                Return ColumnNames.Num_aicdp
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicdp() As String
            Get
                Return ColumnNames.NumAicv_aicdp
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_aicdp() As String
            Get
                Return ColumnNames.EmpresaProc_aicdp
            End Get
        End Property

        Public ReadOnly Property ObraProc_aicdp() As String
            Get
                Return ColumnNames.ObraProc_aicdp
            End Get
        End Property

        Public ReadOnly Property NumProc_aicdp() As String
            Get
                Return ColumnNames.NumProc_aicdp
            End Get
        End Property

        Public ReadOnly Property NumParc_aicdp() As String
            Get
                Return ColumnNames.NumParc_aicdp
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicdp() As String
            Get
                Return ColumnNames.ValRecFinanceira_aicdp
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' WhereClause, AggregateClause and the join tear-offs use these constants as names. They must
    ''' equal the literals passed to GetField and IsColumnNull above.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Num_aicdp As String = "Num_aicdp"
        Public Const NumAicv_aicdp As String = "NumAicv_aicdp"
        Public Const EmpresaProc_aicdp As String = "EmpresaProc_aicdp"
        Public Const ObraProc_aicdp As String = "ObraProc_aicdp"
        Public Const NumProc_aicdp As String = "NumProc_aicdp"
        Public Const NumParc_aicdp As String = "NumParc_aicdp"
        Public Const ValRecFinanceira_aicdp As String = "ValRecFinanceira_aicdp"
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Plain holder for one Field reference per column, handed to GetField by the typed properties.
    ''' </summary>
    Private Class MyFields
        Private _Num_aicdp As UAUADODB.Field
        Private _NumAicv_aicdp As UAUADODB.Field
        Private _EmpresaProc_aicdp As UAUADODB.Field
        Private _ObraProc_aicdp As UAUADODB.Field
        Private _NumProc_aicdp As UAUADODB.Field
        Private _NumParc_aicdp As UAUADODB.Field
        Private _ValRecFinanceira_aicdp As UAUADODB.Field

        Public Property Num_aicdp() As UAUADODB.Field
            Get
                Return _Num_aicdp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_aicdp = Value
            End Set
        End Property

        Public Property NumAicv_aicdp() As UAUADODB.Field
            Get
                Return _NumAicv_aicdp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumAicv_aicdp = Value
            End Set
        End Property

        Public Property EmpresaProc_aicdp() As UAUADODB.Field
            Get
                Return _EmpresaProc_aicdp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaProc_aicdp = Value
            End Set
        End Property

        Public Property ObraProc_aicdp() As UAUADODB.Field
            Get
                Return _ObraProc_aicdp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObraProc_aicdp = Value
            End Set
        End Property

        Public Property NumProc_aicdp() As UAUADODB.Field
            Get
                Return _NumProc_aicdp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProc_aicdp = Value
            End Set
        End Property

        Public Property NumParc_aicdp() As UAUADODB.Field
            Get
                Return _NumParc_aicdp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumParc_aicdp = Value
            End Set
        End Property

        Public Property ValRecFinanceira_aicdp() As UAUADODB.Field
            Get
                Return _ValRecFinanceira_aicdp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValRecFinanceira_aicdp = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query. Each column property returns one
    ''' WhereParameter that is registered on its first read and reused afterward, until
    ''' WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every property read here creates a new WhereParameter with the Equal operand and
        ''' registers it on Query, so reading one twice adds two conditions. WhereClause caches the
        ''' first read to avoid that.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aicdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aicdp, Parameters.Num_aicdp, WhereParameter.Operand.Equal)
                    ' The entity's QuerySource is passed along so the condition is tied to this
                    ' table in the query.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aicdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAicv_aicdp, Parameters.NumAicv_aicdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_aicdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_aicdp, Parameters.EmpresaProc_aicdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_aicdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_aicdp, Parameters.ObraProc_aicdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_aicdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_aicdp, Parameters.NumProc_aicdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_aicdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_aicdp, Parameters.NumParc_aicdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicdp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecFinanceira_aicdp, Parameters.ValRecFinanceira_aicdp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Example: reading Where.Num_aicdp twice registers one condition, because the second read
        ''' returns the cached _Num_aicdp_W.
        ''' </summary>
        Public ReadOnly Property Num_aicdp() As WhereParameter
            Get
                If _Num_aicdp_W Is Nothing Then
                    _Num_aicdp_W = TearOff.Num_aicdp
                End If
                Return _Num_aicdp_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicdp() As WhereParameter
            Get
                If _NumAicv_aicdp_W Is Nothing Then
                    _NumAicv_aicdp_W = TearOff.NumAicv_aicdp
                End If
                Return _NumAicv_aicdp_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_aicdp() As WhereParameter
            Get
                If _EmpresaProc_aicdp_W Is Nothing Then
                    _EmpresaProc_aicdp_W = TearOff.EmpresaProc_aicdp
                End If
                Return _EmpresaProc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_aicdp() As WhereParameter
            Get
                If _ObraProc_aicdp_W Is Nothing Then
                    _ObraProc_aicdp_W = TearOff.ObraProc_aicdp
                End If
                Return _ObraProc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_aicdp() As WhereParameter
            Get
                If _NumProc_aicdp_W Is Nothing Then
                    _NumProc_aicdp_W = TearOff.NumProc_aicdp
                End If
                Return _NumProc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_aicdp() As WhereParameter
            Get
                If _NumParc_aicdp_W Is Nothing Then
                    _NumParc_aicdp_W = TearOff.NumParc_aicdp
                End If
                Return _NumParc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicdp() As WhereParameter
            Get
                If _ValRecFinanceira_aicdp_W Is Nothing Then
                    _ValRecFinanceira_aicdp_W = TearOff.ValRecFinanceira_aicdp
                End If
                Return _ValRecFinanceira_aicdp_W
            End Get
        End Property

        Private _Num_aicdp_W As WhereParameter = Nothing
        Private _NumAicv_aicdp_W As WhereParameter = Nothing
        Private _EmpresaProc_aicdp_W As WhereParameter = Nothing
        Private _ObraProc_aicdp_W As WhereParameter = Nothing
        Private _NumProc_aicdp_W As WhereParameter = Nothing
        Private _NumParc_aicdp_W As WhereParameter = Nothing
        Private _ValRecFinanceira_aicdp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Dropping only the cache would leave old conditions in Query, and
        ''' flushing only Query would leave cached parameters that are no longer registered and
        ''' would not be added again on the next read.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_aicdp_W = Nothing
        _NumAicv_aicdp_W = Nothing
        _EmpresaProc_aicdp_W = Nothing
        _ObraProc_aicdp_W = Nothing
        _NumProc_aicdp_W = Nothing
        _NumParc_aicdp_W = Nothing
        _ValRecFinanceira_aicdp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' The entity is kept so the tear-off can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' One tear-off per clause, created on first use and shared by every column property.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same scheme as WhereClause, for aggregate columns: each column's AggregateParameter is
    ''' registered on Query on its first read and cached until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_aicdp() As AggregateParameter
            Get
                If _Num_aicdp_W Is Nothing Then
                    _Num_aicdp_W = TearOff.Num_aicdp
                End If
                Return _Num_aicdp_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicdp() As AggregateParameter
            Get
                If _NumAicv_aicdp_W Is Nothing Then
                    _NumAicv_aicdp_W = TearOff.NumAicv_aicdp
                End If
                Return _NumAicv_aicdp_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_aicdp() As AggregateParameter
            Get
                If _EmpresaProc_aicdp_W Is Nothing Then
                    _EmpresaProc_aicdp_W = TearOff.EmpresaProc_aicdp
                End If
                Return _EmpresaProc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_aicdp() As AggregateParameter
            Get
                If _ObraProc_aicdp_W Is Nothing Then
                    _ObraProc_aicdp_W = TearOff.ObraProc_aicdp
                End If
                Return _ObraProc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_aicdp() As AggregateParameter
            Get
                If _NumProc_aicdp_W Is Nothing Then
                    _NumProc_aicdp_W = TearOff.NumProc_aicdp
                End If
                Return _NumProc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_aicdp() As AggregateParameter
            Get
                If _NumParc_aicdp_W Is Nothing Then
                    _NumParc_aicdp_W = TearOff.NumParc_aicdp
                End If
                Return _NumParc_aicdp_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicdp() As AggregateParameter
            Get
                If _ValRecFinanceira_aicdp_W Is Nothing Then
                    _ValRecFinanceira_aicdp_W = TearOff.ValRecFinanceira_aicdp
                End If
                Return _ValRecFinanceira_aicdp_W
            End Get
        End Property

        Private _Num_aicdp_W As AggregateParameter = Nothing
        Private _NumAicv_aicdp_W As AggregateParameter = Nothing
        Private _EmpresaProc_aicdp_W As AggregateParameter = Nothing
        Private _ObraProc_aicdp_W As AggregateParameter = Nothing
        Private _NumProc_aicdp_W As AggregateParameter = Nothing
        Private _NumParc_aicdp_W As AggregateParameter = Nothing
        Private _ValRecFinanceira_aicdp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes them from Query together, so the next read
        ''' registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_aicdp_W = Nothing
        _NumAicv_aicdp_W = Nothing
        _EmpresaProc_aicdp_W = Nothing
        _ObraProc_aicdp_W = Nothing
        _NumProc_aicdp_W = Nothing
        _NumParc_aicdp_W = Nothing
        _ValRecFinanceira_aicdp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter. Unlike the where tear-off, no
        ''' QuerySource is passed to AddAggregateParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter


            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aicdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aicdp, Parameters.Num_aicdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aicdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAicv_aicdp, Parameters.NumAicv_aicdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_aicdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_aicdp, Parameters.EmpresaProc_aicdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_aicdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_aicdp, Parameters.ObraProc_aicdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_aicdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_aicdp, Parameters.NumProc_aicdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_aicdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_aicdp, Parameters.NumParc_aicdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicdp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecFinanceira_aicdp, Parameters.ValRecFinanceira_aicdp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, the joined table's entry in the query, so callers can add result
    ''' columns and join or filter conditions keyed by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use with the same JoinParameter as this clause.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a result column from the joined table
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Flushes all in memory ResultColumns added to the Query
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions and the cached properties together. A later property read then
        ''' creates and adds a new condition instead of returning one that is no longer in
        ''' JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_aicdp_J = Nothing
            Me._NumAicv_aicdp_J = Nothing
            Me._EmpresaProc_aicdp_J = Nothing
            Me._ObraProc_aicdp_J = Nothing
            Me._NumProc_aicdp_J = Nothing
            Me._NumParc_aicdp_J = Nothing
            Me._ValRecFinanceira_aicdp_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or adds a condition for the column of ColumnParameter. When a condition with
        ''' the same key exists, it is returned unchanged and the Operand passed now is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _ApuracaoIRPJCSLLDescontoProcesso.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim parameterName As String

            ' Example: ColumnParameter @NumProc_aicdp with no FromJoinClause gives the key
            ' NumProc_aicdp; with a FromJoinClause whose alias is P it gives [P].[NumProc_aicdp].
            If FromJoinClause Is Nothing Then
                ' A filter condition
                parameterName = ColumnParameter.Name.Replace("@", "")
            Else
                ' A join condition
                parameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The bare-name key equals the one the tear-off properties use, so
            ' AddJoinCondition(Nothing, Parameters.NumProc_aicdp) and the NumProc_aicdp property
            ' share one entry.
            If Me._joinparameter.JoinConditions.ContainsKey(parameterName) Then
                condition = Me._joinparameter.JoinConditions(parameterName)
            Else
                ' Conditions added here pass Nothing as the last constructor argument, where the
                ' tear-off properties pass the table name.
                condition = New JoinCondition(parameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If
            Return (condition)
        End Function

        ''' <summary>
        ''' The cache belongs to this JoinClause object. JoinsProxy.Item returns a new JoinClause on
        ''' each call, so the cache lasts only while the caller keeps that object; the ContainsKey
        ''' test still prevents a duplicate entry.
        ''' </summary>
        Public ReadOnly Property Num_aicdp() As JoinCondition
            Get
                If Me._Num_aicdp_J Is Nothing Then
                    Me._Num_aicdp_J = TearOff.Num_aicdp
                End If
                Return Me._Num_aicdp_J
            End Get
        End Property

        Public ReadOnly Property NumAicv_aicdp() As JoinCondition
            Get
                If Me._NumAicv_aicdp_J Is Nothing Then
                    Me._NumAicv_aicdp_J = TearOff.NumAicv_aicdp
                End If
                Return Me._NumAicv_aicdp_J
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_aicdp() As JoinCondition
            Get
                If Me._EmpresaProc_aicdp_J Is Nothing Then
                    Me._EmpresaProc_aicdp_J = TearOff.EmpresaProc_aicdp
                End If
                Return Me._EmpresaProc_aicdp_J
            End Get
        End Property

        Public ReadOnly Property ObraProc_aicdp() As JoinCondition
            Get
                If Me._ObraProc_aicdp_J Is Nothing Then
                    Me._ObraProc_aicdp_J = TearOff.ObraProc_aicdp
                End If
                Return Me._ObraProc_aicdp_J
            End Get
        End Property

        Public ReadOnly Property NumProc_aicdp() As JoinCondition
            Get
                If Me._NumProc_aicdp_J Is Nothing Then
                    Me._NumProc_aicdp_J = TearOff.NumProc_aicdp
                End If
                Return Me._NumProc_aicdp_J
            End Get
        End Property

        Public ReadOnly Property NumParc_aicdp() As JoinCondition
            Get
                If Me._NumParc_aicdp_J Is Nothing Then
                    Me._NumParc_aicdp_J = TearOff.NumParc_aicdp
                End If
                Return Me._NumParc_aicdp_J
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aicdp() As JoinCondition
            Get
                If Me._ValRecFinanceira_aicdp_J Is Nothing Then
                    Me._ValRecFinanceira_aicdp_J = TearOff.ValRecFinanceira_aicdp
                End If
                Return Me._ValRecFinanceira_aicdp_J
            End Get
        End Property

        Private _Num_aicdp_J As JoinCondition = Nothing
        Private _NumAicv_aicdp_J As JoinCondition = Nothing
        Private _EmpresaProc_aicdp_J As JoinCondition = Nothing
        Private _ObraProc_aicdp_J As JoinCondition = Nothing
        Private _NumProc_aicdp_J As JoinCondition = Nothing
        Private _NumParc_aicdp_J As JoinCondition = Nothing
        Private _ValRecFinanceira_aicdp_J As JoinCondition = Nothing

        ''' <summary>
        ''' The shared JoinParameter: conditions and result columns are stored in it, not in this
        ''' wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter

#Region "JoinCondition TearOffs"
        ''' <summary>
        ''' Each property returns the existing condition for its column name, or creates an Equal
        ''' condition tagged with the table name and adds it. Repeated reads therefore do not add a
        ''' second entry.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aicdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_aicdp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_aicdp)
                    Else
                        where = New JoinCondition(ColumnNames.Num_aicdp, Parameters.Num_aicdp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLDescontoProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aicdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAicv_aicdp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumAicv_aicdp)
                    Else
                        where = New JoinCondition(ColumnNames.NumAicv_aicdp, Parameters.NumAicv_aicdp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLDescontoProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_aicdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaProc_aicdp) Then
                        where = Me._clause.JoinConditions(ColumnNames.EmpresaProc_aicdp)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaProc_aicdp, Parameters.EmpresaProc_aicdp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLDescontoProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_aicdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraProc_aicdp) Then
                        where = Me._clause.JoinConditions(ColumnNames.ObraProc_aicdp)
                    Else
                        where = New JoinCondition(ColumnNames.ObraProc_aicdp, Parameters.ObraProc_aicdp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLDescontoProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_aicdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_aicdp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProc_aicdp)
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_aicdp, Parameters.NumProc_aicdp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLDescontoProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_aicdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParc_aicdp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumParc_aicdp)
                    Else
                        where = New JoinCondition(ColumnNames.NumParc_aicdp, Parameters.NumParc_aicdp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLDescontoProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aicdp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValRecFinanceira_aicdp) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValRecFinanceira_aicdp)
                    Else
                        where = New JoinCondition(ColumnNames.ValRecFinanceira_aicdp, Parameters.ValRecFinanceira_aicdp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLDescontoProcesso")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

    End Class
#End Region

#Region "Joins Proxy"
    ''' <summary>
    ''' Holds the joins registered through the entity's Joins property and wraps each lookup in this
    ''' entity's JoinClause type.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must test the result before use. A
        ''' known alias gets a new JoinClause around the stored JoinParameter on every call.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
