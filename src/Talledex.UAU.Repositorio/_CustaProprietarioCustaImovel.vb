' Maps one database table, named by QuerySource, to a loaded row set whose six whole-number
' columns form both the full column list and the primary key. It builds the text commands that
' load, insert, update and delete rows. Typed properties read and write the current row through
' the base class. String variants map an empty string to a column null. Nested Where, Aggregate
' and Join clause classes register parameters on the base Query object and cache one per column
' until reset. The Info-based AddNew, Insert, Alter and Delete validate first, then call the base
' class, and Delete also removes the matching row from the loaded set.
Imports Talledex.UAU.DAL
Imports System.Text

''' <summary>
''' Must be subclassed. Every statement built here uses QuerySource as the table name. The same six
''' columns serve as the inserted column list and as the key passed to GetPrimaryKeyFields and
''' GetWherePrimaryKey.
''' </summary>
Public MustInherit Class _CustaProprietarioCustaImovel
    Inherits SqlClientEntity
    Public Sub New()
        ' QuerySource must be set before any query method runs. LoadAll, LoadByPrimaryKey, the
        ' insert and delete builders, and every where parameter registration read it.
        Me.QuerySource = "CustaProprietarioCustaImovel"
    End Sub


    ''' <summary>
    ''' Parameterless form only. The Info overload of AddNew further down calls MyBase.AddNew
    ''' directly, so code added to this override would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row as a text command with no parameter dictionary. Unlike the other statements
    ''' here, the table name is concatenated without square brackets.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments come in alphabetical column order, but the dictionary is filled in table
    ''' column order, starting with Empresa_cpci. Five of the keys share the Integer type, so
    ''' callers who swap two of them by position still compile and simply load a different row or
    ''' none.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPesCpd_cpci As Integer, ByVal Empresa_cpci As Short, ByVal NumCim_cpci As Integer, ByVal NumCpd_cpci As Integer, ByVal NumPer_cpci As Integer, ByVal Prod_cpci As Integer) As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim Wc As String = ""
        parameters.Add(_CustaProprietarioCustaImovel.Parameters.Empresa_cpci, Empresa_cpci)
        parameters.Add(_CustaProprietarioCustaImovel.Parameters.Prod_cpci, Prod_cpci)
        parameters.Add(_CustaProprietarioCustaImovel.Parameters.NumPer_cpci, NumPer_cpci)
        parameters.Add(_CustaProprietarioCustaImovel.Parameters.CodPesCpd_cpci, CodPesCpd_cpci)
        parameters.Add(_CustaProprietarioCustaImovel.Parameters.NumCpd_cpci, NumCpd_cpci)
        parameters.Add(_CustaProprietarioCustaImovel.Parameters.NumCim_cpci, NumCim_cpci)
        ' The statement starts with the text CriaDeclaracaoParametros builds from the six name and
        ' value pairs. The SQL prefix and the dictionary passed to LoadFromSql therefore come from
        ' the same list.
        Dim Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' Wc is still empty at this point, so this line leaves the text ending in "WHERE ". The
        ' key condition from GetWherePrimaryKey is assigned afterwards and appended only in the
        ' LoadFromSql call below.
        Sql = Sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + Wc
        Wc = Me.GetWherePrimaryKey

        ' Returns whatever Boolean LoadFromSql reports, passing the finished text and the same
        ' dictionary as a text command.
        Return MyBase.LoadFromSql(Sql + Wc, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the COM-visible name holder on the first call and returns that same instance
    ''' afterwards. COM callers need it because ColumnNames is marked invisible to COM and holds
    ''' only constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As _CustaProprietarioCustaImovel.CustaProprietarioCustaImovelColumnNames
        If _nameclass Is Nothing Then
            _nameclass = New _CustaProprietarioCustaImovel.CustaProprietarioCustaImovelColumnNames()
        End If

        Return _nameclass
    End Function

    ''' <summary>
    ''' Reads and writes this column on the current row through the base GetShort and SetShort
    ''' helpers. The five Integer key properties below follow the same pattern with GetInteger and
    ''' SetInteger. Use the s_ variants to read or set a database null.
    ''' </summary>
    Public Overridable Property Empresa_cpci() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cpci, "Empresa_cpci"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_cpci, "Empresa_cpci"), value)
        End Set
    End Property

    Public Overridable Property Prod_cpci() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_cpci, "Prod_cpci"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Prod_cpci, "Prod_cpci"), value)
        End Set
    End Property

    Public Overridable Property NumPer_cpci() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPer_cpci, "NumPer_cpci"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumPer_cpci, "NumPer_cpci"), value)
        End Set
    End Property

    Public Overridable Property CodPesCpd_cpci() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesCpd_cpci, "CodPesCpd_cpci"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.CodPesCpd_cpci, "CodPesCpd_cpci"), value)
        End Set
    End Property

    Public Overridable Property NumCpd_cpci() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCpd_cpci, "NumCpd_cpci"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCpd_cpci, "NumCpd_cpci"), value)
        End Set
    End Property

    Public Overridable Property NumCim_cpci() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCim_cpci, "NumCim_cpci"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumCim_cpci, "NumCim_cpci"), value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Empresa_cpci. A null column reads as an empty string, and assigning an empty
    ''' string sets the column null instead of parsing. Any other text goes through SetShortAsString
    ''' and then the typed setter, so the column ends up holding a Short.
    ''' </summary>
    Public Overridable Property s_Empresa_cpci() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_cpci) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cpci, "Empresa_cpci"))
            End If
        End Get
        Set
            ' Uses the VB = operator on strings, which treats Nothing as equal to String.Empty, so
            ' assigning Nothing also sets the column null.
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Empresa_cpci)
            Else
                Me.Empresa_cpci = MyBase.SetShortAsString(value)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Same null and empty-string mapping as s_Empresa_cpci, using the Integer helpers. Text is
    ''' converted by SetIntegerAsString and stored through the typed Prod_cpci setter.
    ''' </summary>
    Public Overridable Property s_Prod_cpci() As String
        Get
            If Me.IsColumnNull(ColumnNames.Prod_cpci) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_cpci, "Prod_cpci"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Prod_cpci)
            Else
                Me.Prod_cpci = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Same mapping for NumPer_cpci. The null check uses the ColumnNames constant, while the read
    ''' goes through the field slot held in MyFields.
    ''' </summary>
    Public Overridable Property s_NumPer_cpci() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPer_cpci) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPer_cpci, "NumPer_cpci"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.NumPer_cpci)
            Else
                Me.NumPer_cpci = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Same mapping for CodPesCpd_cpci. An empty string nulls the column, and other text is
    ''' converted to Integer before storing.
    ''' </summary>
    Public Overridable Property s_CodPesCpd_cpci() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesCpd_cpci) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesCpd_cpci, "CodPesCpd_cpci"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.CodPesCpd_cpci)
            Else
                Me.CodPesCpd_cpci = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Same mapping for NumCpd_cpci. Reading a null column gives String.Empty rather than a number.
    ''' </summary>
    Public Overridable Property s_NumCpd_cpci() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCpd_cpci) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCpd_cpci, "NumCpd_cpci"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.NumCpd_cpci)
            Else
                Me.NumCpd_cpci = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Same mapping for NumCim_cpci. This is the last of the six string variants, one per key
    ''' column.
    ''' </summary>
    Public Overridable Property s_NumCim_cpci() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCim_cpci) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCim_cpci, "NumCim_cpci"))
            End If
        End Get
        Set
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.NumCim_cpci)
            Else
                Me.NumCim_cpci = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property



    ''' <summary>
    ''' One field slot per column. Each typed property passes its slot to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Filled on the first ColumnNamesCOM call and reused afterwards.
    ''' </summary>
    Private _nameclass As CustaProprietarioCustaImovelColumnNames
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' The clause object is created on first access and kept. The WhereParameter objects it caches
    ''' per column therefore persist between reads until WhereClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Lazily created and kept, like Where. The cached AggregateParameter objects last until
    ''' AggregateClauseReset.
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
    ''' The INSERT text is built from the command's own parameter list, so the column list and the
    ''' placeholders always match CreateParameters in count and order. With the six parameters the
    ''' result is INSERT INTO [table]
    ''' ([Empresa_cpci],[Prod_cpci],[NumPer_cpci],[CodPesCpd_cpci],[NumCpd_cpci],[NumCim_cpci])
    ''' VALUES (?,?,?,?,?,?). The ? placeholders bind by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbFields As StringBuilder = New StringBuilder()
        Dim sbValues As StringBuilder = New StringBuilder()
        Dim iParam As UAUADODB.Parameter
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each iParam In cmd.Parameters
            sbFields.Append("[")
            ' The column name is the parameter name with the @ removed. Each parameter name must
            ' therefore equal its column name exactly after that prefix.
            sbFields.Append(iParam.Name.Replace("@", ""))
            sbFields.Append("],")
            sbValues.Append("?,")
        Next iParam

        ' ToString(0, Length - 1) trims the trailing comma from both lists. With no parameters the
        ' length argument would be -1, and ToString would throw ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, (sbFields.Length - 1)), sbValues.ToString(0, (sbValues.Length - 1)))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same six parameters as the insert. GetSQLUpdate then builds the statement text
    ''' from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the six key parameters explicitly, in the same order CreateParameters uses. The
    ''' DELETE text is then prefixed with what CriaDeclaracaoParametros builds from this command,
    ''' and its WHERE comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.Empresa_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.Prod_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.NumPer_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.CodPesCpd_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.NumCpd_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.NumCim_cpci)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= ("DELETE FROM [" + Me.QuerySource + "] WHERE ") & Me.GetWherePrimaryKey

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by the insert and update builders. The append order here also fixes the column order
    ''' in the generated INSERT text, so changing it reorders columns and placeholders together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.Empresa_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.Prod_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.NumPer_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.CodPesCpd_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.NumCpd_cpci)
        cmd.Parameters.Append(_CustaProprietarioCustaImovel.Parameters.NumCim_cpci)

    End Sub


    ''' <summary>
    ''' Lists the key columns alphabetically, which differs from the order the parameters are
    ''' appended. Only the names are returned, with no positions or types.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim l As List(Of String) = New List(Of String)()
        l.Add("CodPesCpd_cpci")
        l.Add("Empresa_cpci")
        l.Add("NumCim_cpci")
        l.Add("NumCpd_cpci")
        l.Add("NumPer_cpci")
        l.Add("Prod_cpci")
        Return l.ToArray()
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index
    ''' 3 rewinds and then calls MoveNext three times, ending on the fourth row. Index 0 or a
    ''' negative index leaves the first row current. An Index of RowCount or more steps
    ''' RowCount - 1 times, which ends on the last row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            Me.Rewind()

            ' For RowCount 0 and Index 0, this branch is taken. The loop 0 To -2 then runs no
            ' times, so only Rewind is called.
            For i As Integer = 0 To MyBase.RowCount - 2 Step 1
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()

                ' The loop 0 To Index - 1 runs Index times, and here Index lies between 1 and
                ' RowCount - 1.
                For i As Integer = 0 To Index - 1 Step 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub


#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every access instead of caching a result.
    ''' Callers that append these to a command therefore each request their own parameter. Size 0 is
    ''' passed for every column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_cpci() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short used by the Empresa_cpci property. The other five
                ' parameters are Int, matching their Integer properties.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cpci", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_cpci() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_cpci", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPer_cpci() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPer_cpci", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesCpd_cpci() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesCpd_cpci", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCpd_cpci() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCpd_cpci", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCim_cpci() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCim_cpci", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Instance properties returning the same strings as the ColumnNames constants, marked ComClass
    ''' so COM clients can read them. When a column changes, keep this list and ColumnNames in step.
    ''' </summary>
    <ComClass()> _
    Public Class CustaProprietarioCustaImovelColumnNames

        Public ReadOnly Property Empresa_cpci() As String
            Get
                Return "Empresa_cpci"
            End Get
        End Property
        Public ReadOnly Property Prod_cpci() As String
            Get
                Return "Prod_cpci"
            End Get
        End Property
        Public ReadOnly Property NumPer_cpci() As String
            Get
                Return "NumPer_cpci"
            End Get
        End Property
        Public ReadOnly Property CodPesCpd_cpci() As String
            Get
                Return "CodPesCpd_cpci"
            End Get
        End Property
        Public ReadOnly Property NumCpd_cpci() As String
            Get
                Return "NumCpd_cpci"
            End Get
        End Property
        Public ReadOnly Property NumCim_cpci() As String
            Get
                Return "NumCim_cpci"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These constants are the keys used by the null checks, the where and aggregate parameters,
    ''' and the join condition dictionary lookups.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Empresa_cpci As String = "Empresa_cpci"
        Public Const Prod_cpci As String = "Prod_cpci"
        Public Const NumPer_cpci As String = "NumPer_cpci"
        Public Const CodPesCpd_cpci As String = "CodPesCpd_cpci"
        Public Const NumCpd_cpci As String = "NumCpd_cpci"
        Public Const NumCim_cpci As String = "NumCim_cpci"
    End Class
#End Region


    ''' <summary>
    ''' Holds one Field reference per column. The typed properties hand these references to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_cpci As UAUADODB.Field
        Private _Prod_cpci As UAUADODB.Field
        Private _NumPer_cpci As UAUADODB.Field
        Private _CodPesCpd_cpci As UAUADODB.Field
        Private _NumCpd_cpci As UAUADODB.Field
        Private _NumCim_cpci As UAUADODB.Field

        Public Property Empresa_cpci() As UAUADODB.Field
            Get
                Return Me._Empresa_cpci
            End Get
            Set
                Me._Empresa_cpci = Value
            End Set
        End Property

        Public Property Prod_cpci() As UAUADODB.Field
            Get
                Return Me._Prod_cpci
            End Get
            Set
                Me._Prod_cpci = Value
            End Set
        End Property

        Public Property NumPer_cpci() As UAUADODB.Field
            Get
                Return Me._NumPer_cpci
            End Get
            Set
                Me._NumPer_cpci = Value
            End Set
        End Property

        Public Property CodPesCpd_cpci() As UAUADODB.Field
            Get
                Return Me._CodPesCpd_cpci
            End Get
            Set
                Me._CodPesCpd_cpci = Value
            End Set
        End Property

        Public Property NumCpd_cpci() As UAUADODB.Field
            Get
                Return Me._NumCpd_cpci
            End Get
            Set
                Me._NumCpd_cpci = Value
            End Set
        End Property

        Public Property NumCim_cpci() As UAUADODB.Field
            Get
                Return Me._NumCim_cpci
            End Get
            Set
                Me._NumCim_cpci = Value
            End Set
        End Property

    End Class

#Region "WhereClause"
    ''' <summary>
    ''' Adds equality filters to the entity's Query. The cached properties register a column's
    ''' WhereParameter at most once until WhereClauseReset. The TearOff properties register a fresh
    ''' one on every access, which lets one column appear in more than one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept. It holds only a back reference to this clause, through
        ''' which it reaches the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Builds an Equal WhereParameter from the column name and a new parameter object. It
            ''' registers the parameter with Query under QuerySource and returns it to the caller.
            ''' Nothing is cached here, so each read adds another condition.
            ''' </summary>
            Public ReadOnly Property Empresa_cpci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cpci, Parameters.Empresa_cpci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_cpci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_cpci, Parameters.Prod_cpci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_cpci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_cpci, Parameters.NumPer_cpci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesCpd_cpci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesCpd_cpci, Parameters.CodPesCpd_cpci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCpd_cpci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCpd_cpci, Parameters.NumCpd_cpci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCim_cpci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCim_cpci, Parameters.NumCim_cpci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first access calls TearOff and keeps the result. Later reads return the same
        ''' registered parameter instead of adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_cpci() As WhereParameter
            Get
                If _Empresa_cpci_W Is Nothing Then
                    _Empresa_cpci_W = TearOff.Empresa_cpci
                End If
                Return _Empresa_cpci_W
            End Get
        End Property

        Public ReadOnly Property Prod_cpci() As WhereParameter
            Get
                If _Prod_cpci_W Is Nothing Then
                    _Prod_cpci_W = TearOff.Prod_cpci
                End If
                Return _Prod_cpci_W
            End Get
        End Property

        Public ReadOnly Property NumPer_cpci() As WhereParameter
            Get
                If _NumPer_cpci_W Is Nothing Then
                    _NumPer_cpci_W = TearOff.NumPer_cpci
                End If
                Return _NumPer_cpci_W
            End Get
        End Property

        Public ReadOnly Property CodPesCpd_cpci() As WhereParameter
            Get
                If _CodPesCpd_cpci_W Is Nothing Then
                    _CodPesCpd_cpci_W = TearOff.CodPesCpd_cpci
                End If
                Return _CodPesCpd_cpci_W
            End Get
        End Property

        Public ReadOnly Property NumCpd_cpci() As WhereParameter
            Get
                If _NumCpd_cpci_W Is Nothing Then
                    _NumCpd_cpci_W = TearOff.NumCpd_cpci
                End If
                Return _NumCpd_cpci_W
            End Get
        End Property

        Public ReadOnly Property NumCim_cpci() As WhereParameter
            Get
                If _NumCim_cpci_W Is Nothing Then
                    _NumCim_cpci_W = TearOff.NumCim_cpci
                End If
                Return _NumCim_cpci_W
            End Get
        End Property

        Private _Empresa_cpci_W As WhereParameter = Nothing
        Private _Prod_cpci_W As WhereParameter = Nothing
        Private _NumPer_cpci_W As WhereParameter = Nothing
        Private _CodPesCpd_cpci_W As WhereParameter = Nothing
        Private _NumCpd_cpci_W As WhereParameter = Nothing
        Private _NumCim_cpci_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the six cached parameters and flushes the Query's where list together. If only
        ''' the cache were cleared, the next access would register a duplicate. If only the query
        ''' were flushed, cached parameters would stay unregistered and never be added back.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_cpci_W = Nothing
            Me._Prod_cpci_W = Nothing
            Me._NumPer_cpci_W = Nothing
            Me._CodPesCpd_cpci_W = Nothing
            Me._NumCpd_cpci_W = Nothing
            Me._NumCim_cpci_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same caching scheme as WhereClause, but it registers AggregateParameter objects through
    ''' AddAggregateParameter. No table name or operand is passed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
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

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Creates and registers a new AggregateParameter on every access. Only the
            ''' AggregateClause properties below cache one per column.
            ''' </summary>
            Public ReadOnly Property Empresa_cpci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cpci, Parameters.Empresa_cpci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_cpci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_cpci, Parameters.Prod_cpci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPer_cpci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_cpci, Parameters.NumPer_cpci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesCpd_cpci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCpd_cpci, Parameters.CodPesCpd_cpci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCpd_cpci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCpd_cpci, Parameters.NumCpd_cpci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCim_cpci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCim_cpci, Parameters.NumCim_cpci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region


        ''' <summary>
        ''' The first read keeps the tear-off result, so repeated reads add a single aggregate for
        ''' this column.
        ''' </summary>
        Public ReadOnly Property Empresa_cpci() As AggregateParameter
            Get
                If _Empresa_cpci_W Is Nothing Then
                    _Empresa_cpci_W = TearOff.Empresa_cpci
                End If
                Return _Empresa_cpci_W
            End Get
        End Property

        Public ReadOnly Property Prod_cpci() As AggregateParameter
            Get
                If _Prod_cpci_W Is Nothing Then
                    _Prod_cpci_W = TearOff.Prod_cpci
                End If
                Return _Prod_cpci_W
            End Get
        End Property

        Public ReadOnly Property NumPer_cpci() As AggregateParameter
            Get
                If _NumPer_cpci_W Is Nothing Then
                    _NumPer_cpci_W = TearOff.NumPer_cpci
                End If
                Return _NumPer_cpci_W
            End Get
        End Property

        Public ReadOnly Property CodPesCpd_cpci() As AggregateParameter
            Get
                If _CodPesCpd_cpci_W Is Nothing Then
                    _CodPesCpd_cpci_W = TearOff.CodPesCpd_cpci
                End If
                Return _CodPesCpd_cpci_W
            End Get
        End Property

        Public ReadOnly Property NumCpd_cpci() As AggregateParameter
            Get
                If _NumCpd_cpci_W Is Nothing Then
                    _NumCpd_cpci_W = TearOff.NumCpd_cpci
                End If
                Return _NumCpd_cpci_W
            End Get
        End Property

        Public ReadOnly Property NumCim_cpci() As AggregateParameter
            Get
                If _NumCim_cpci_W Is Nothing Then
                    _NumCim_cpci_W = TearOff.NumCim_cpci
                End If
                Return _NumCim_cpci_W
            End Get
        End Property

        Private _Empresa_cpci_W As AggregateParameter = Nothing
        Private _Prod_cpci_W As AggregateParameter = Nothing
        Private _NumPer_cpci_W As AggregateParameter = Nothing
        Private _CodPesCpd_cpci_W As AggregateParameter = Nothing
        Private _NumCpd_cpci_W As AggregateParameter = Nothing
        Private _NumCim_cpci_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same reason
        ''' given for WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_cpci_W = Nothing
            Me._Prod_cpci_W = Nothing
            Me._NumPer_cpci_W = Nothing
            Me._CodPesCpd_cpci_W = Nothing
            Me._NumCpd_cpci_W = Nothing
            Me._NumCim_cpci_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and exposes its join conditions per column. The
    ''' conditions live in the JoinParameter's JoinConditions dictionary. A new JoinClause over the
    ''' same JoinParameter therefore still finds conditions an earlier one added, even though its
    ''' own cached fields start empty.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinParameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once over the wrapped JoinParameter rather than over this JoinClause. Its lookups
        ''' go straight to the shared dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _TearOff Is Nothing Then
                    _TearOff = New TearOffJoinParameter(_joinParameter)
                End If

                Return _TearOff
            End Get
        End Property

#Region "Add manual de coluna para tabelas já juntadas"
        ''' <summary>
        ''' Adiciona coluna do resultado do Join para tabela já juntada
        ''' </summary>
        ''' <param name="ColumnName">Nome de Coluna</param>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passes the column name straight to the wrapped JoinParameter. No check against this
            ' table's columns is made here.
            _joinParameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinParameter.ClearResultColumnFromJoinedTable()
        End Sub
#End Region

#Region "Manual Join"
        ''' <summary>
        ''' Empties the dictionary and the six cached conditions together. If the cache were kept,
        ''' the properties would keep returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinParameter.JoinConditions.Clear()
            _Empresa_cpci_J = Nothing
            _Prod_cpci_J = Nothing
            _NumPer_cpci_J = Nothing
            _CodPesCpd_cpci_J = Nothing
            _NumCpd_cpci_J = Nothing
            _NumCim_cpci_J = Nothing
        End Sub

        ''' <summary>
        ''' Juntar Tabela manualmente com outra tabela já juntada ou não.
        ''' </summary>
        ''' <param name="FromJoinClause">Clausula From em que será usado o Campo para comparação</param>
        ''' <param name="ColumnParameter">Campo/Parametro ao qual será juntado definido na propria entidade que será feito o comparação</param>
        ''' <param name="Operand">Operação a ser realizada</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Gets an existing condition for the key or creates one. The Operand argument is used
            ' only when creating a new condition.
            Dim JoinCond As JoinCondition
            Dim Key As String

            ' Verifica se é uma condição dentro da clásula WHERE do Join
            If FromJoinClause Is Nothing Then
                ' With no FromJoinClause, the key is the bare column name, so @Prod_cpci gives
                ' Prod_cpci. That is the same key the TearOff properties use, so both paths share
                ' one dictionary entry.
                Key = ColumnParameter.Name.Replace("@", "")
            Else
                ' Otherwise the key qualifies the column with the other join's alias. For example,
                ' alias T2 with @Prod_cpci gives [T2].[Prod_cpci], which is kept separate from the
                ' bare-name entry.
                Key = "[" & FromJoinClause._joinParameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing key returns the stored condition unchanged. A second call with a
            ' different Operand therefore does not replace the first one.
            If _joinParameter.JoinConditions.ContainsKey(Key) Then
                JoinCond = _joinParameter.JoinConditions(Key)
            Else
                ' Unlike the TearOff properties, which pass the table name, this passes Nothing as
                ' the last constructor argument.
                JoinCond = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinParameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond
        End Function
#End Region


        ''' <summary>
        ''' Caches the TearOff result in this JoinClause instance. The TearOff already reuses a
        ''' dictionary entry, so repeated reads never add a second condition for this column.
        ''' </summary>
        Public ReadOnly Property Empresa_cpci() As JoinCondition
            Get
                If _Empresa_cpci_J Is Nothing Then
                    _Empresa_cpci_J = TearOff.Empresa_cpci
                End If
                Return _Empresa_cpci_J
            End Get
        End Property

        Public ReadOnly Property Prod_cpci() As JoinCondition
            Get
                If _Prod_cpci_J Is Nothing Then
                    _Prod_cpci_J = TearOff.Prod_cpci
                End If
                Return _Prod_cpci_J
            End Get
        End Property

        Public ReadOnly Property NumPer_cpci() As JoinCondition
            Get
                If _NumPer_cpci_J Is Nothing Then
                    _NumPer_cpci_J = TearOff.NumPer_cpci
                End If
                Return _NumPer_cpci_J
            End Get
        End Property

        Public ReadOnly Property CodPesCpd_cpci() As JoinCondition
            Get
                If _CodPesCpd_cpci_J Is Nothing Then
                    _CodPesCpd_cpci_J = TearOff.CodPesCpd_cpci
                End If
                Return _CodPesCpd_cpci_J
            End Get
        End Property

        Public ReadOnly Property NumCpd_cpci() As JoinCondition
            Get
                If _NumCpd_cpci_J Is Nothing Then
                    _NumCpd_cpci_J = TearOff.NumCpd_cpci
                End If
                Return _NumCpd_cpci_J
            End Get
        End Property

        Public ReadOnly Property NumCim_cpci() As JoinCondition
            Get
                If _NumCim_cpci_J Is Nothing Then
                    _NumCim_cpci_J = TearOff.NumCim_cpci
                End If
                Return _NumCim_cpci_J
            End Get
        End Property


        Private _Empresa_cpci_J As JoinCondition = Nothing
        Private _Prod_cpci_J As JoinCondition = Nothing
        Private _NumPer_cpci_J As JoinCondition = Nothing
        Private _CodPesCpd_cpci_J As JoinCondition = Nothing
        Private _NumCpd_cpci_J As JoinCondition = Nothing
        Private _NumCim_cpci_J As JoinCondition = Nothing

        Private _joinParameter As JoinParameter
        Private _TearOff As TearOffJoinParameter


        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties check the dictionary first. A
        ''' second read therefore returns the first condition instead of adding another.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cpci() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    ' The lookup uses the bare column name. A condition added earlier through
                    ' AddJoinCondition with no FromJoinClause is found here and reused.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cpci) Then
                        joincondition = _clause.JoinConditions(ColumnNames.Empresa_cpci)
                    Else
                        ' Creates an Equal condition with this table's name as the last argument,
                        ' then adds it to the JoinParameter.
                        joincondition = New JoinCondition(ColumnNames.Empresa_cpci, Parameters.Empresa_cpci, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioCustaImovel")
                        _clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property Prod_cpci() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_cpci) Then
                        joincondition = _clause.JoinConditions(ColumnNames.Prod_cpci)
                    Else
                        joincondition = New JoinCondition(ColumnNames.Prod_cpci, Parameters.Prod_cpci, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioCustaImovel")
                        _clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property NumPer_cpci() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumPer_cpci) Then
                        joincondition = _clause.JoinConditions(ColumnNames.NumPer_cpci)
                    Else
                        joincondition = New JoinCondition(ColumnNames.NumPer_cpci, Parameters.NumPer_cpci, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioCustaImovel")
                        _clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property CodPesCpd_cpci() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesCpd_cpci) Then
                        joincondition = _clause.JoinConditions(ColumnNames.CodPesCpd_cpci)
                    Else
                        joincondition = New JoinCondition(ColumnNames.CodPesCpd_cpci, Parameters.CodPesCpd_cpci, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioCustaImovel")
                        _clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property NumCpd_cpci() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCpd_cpci) Then
                        joincondition = _clause.JoinConditions(ColumnNames.NumCpd_cpci)
                    Else
                        joincondition = New JoinCondition(ColumnNames.NumCpd_cpci, Parameters.NumCpd_cpci, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioCustaImovel")
                        _clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property NumCim_cpci() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCim_cpci) Then
                        joincondition = _clause.JoinConditions(ColumnNames.NumCim_cpci)
                    Else
                        joincondition = New JoinCondition(ColumnNames.NumCim_cpci, Parameters.NumCim_cpci, "", WhereParameter.Operand.Equal, False, Nothing, "CustaProprietarioCustaImovel")
                        _clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

    End Class


    ''' <summary>
    ''' The indexer looks a joined table up by alias and wraps it in a new JoinClause on each call.
    ''' An unknown alias returns Nothing, so callers must check the result before using it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        Public Default ReadOnly Property Table(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so MyBase.Item is only reached for an alias that is
                ' present.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property
    End Class
#End Region

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on the first access and passed to Query.SetJoins only then. Later reads return the
    ''' same list, so joins added through it go to the list that was handed to SetJoins.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "ALTER, INSERT, DELETE"
    ''' <summary>
    ''' Valida os Dados antes de fazer a Alteração ou Inserção
    ''' </summary>
    ''' <param name="objCustaProprietarioCustaImovelInfo">Instancia da classe da Informação do Banco que esta sendo Alterada ou Inserida</param>
    Private Sub ValidaDados(ByVal objCustaProprietarioCustaImovelInfo As CustaProprietarioCustaImovelInfo)
        ' Runs the not-null checks. The Catch rethrows with a bare Throw, which keeps the original
        ' stack trace.
        Try

            ValidaDadosNotNull(objCustaProprietarioCustaImovelInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Valida os Dados antes de fazer a Deleção do registro
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodPesCpd_cpci As Integer, ByVal Empresa_cpci As Int16, ByVal NumCim_cpci As Integer, ByVal NumCpd_cpci As Integer, ByVal NumPer_cpci As Integer, ByVal Prod_cpci As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objCustaProprietarioCustaImovelInfo As CustaProprietarioCustaImovelInfo)

        ' A non-empty mensagem raises ExceptionValoresInvalidos with that text as its second
        ' argument. With mensagem empty, nothing is thrown and the caller continues.
        Dim mensagem As String = ""
        Try
            If (mensagem <> "") Then Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", mensagem)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Acts like an upsert on the loaded rows. When rows are loaded and one with the same key is
    ''' found, that row stays current. Otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCustaProprietarioCustaImovelInfo As CustaProprietarioCustaImovelInfo)
        Try
            ValidaDados(objCustaProprietarioCustaImovelInfo)
            ' RowCount is converted to Boolean, so any non-zero count takes this branch. With no
            ' rows loaded there is nothing to search, and a new row is added directly.
            If (Me.RowCount) Then
                Me.FindByPrimaryKey(objCustaProprietarioCustaImovelInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key. Only then is a new
                ' row added.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Runs for both the found row and the new row. All six columns form the key, so a
            ' found row receives the values it already holds.
            Me.Empresa_cpci = objCustaProprietarioCustaImovelInfo.Empresa_cpci
            Me.Prod_cpci = objCustaProprietarioCustaImovelInfo.Prod_cpci
            Me.NumPer_cpci = objCustaProprietarioCustaImovelInfo.NumPer_cpci
            Me.CodPesCpd_cpci = objCustaProprietarioCustaImovelInfo.CodPesCpd_cpci
            Me.NumCpd_cpci = objCustaProprietarioCustaImovelInfo.NumCpd_cpci
            Me.NumCim_cpci = objCustaProprietarioCustaImovelInfo.NumCim_cpci
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validation runs first, so an ExceptionValoresInvalidos stops the insert before the Info
    ''' reaches MyBase.Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCustaProprietarioCustaImovelInfo As CustaProprietarioCustaImovelInfo)
        Try
            ValidaDados(objCustaProprietarioCustaImovelInfo)
            MyBase.Insert(objCustaProprietarioCustaImovelInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Same order as Insert: validate, then pass the Info to MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCustaProprietarioCustaImovelInfo As CustaProprietarioCustaImovelInfo)
        Try
            ValidaDados(objCustaProprietarioCustaImovelInfo)
            MyBase.Alter(objCustaProprietarioCustaImovelInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Copies the separate key values into an Info and delegates to the Info overload, so the local
    ''' row removal happens on both paths. ValidaDELETE is called here and again inside that
    ''' overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodPesCpd_cpci As Integer, ByVal Empresa_cpci As Int16, ByVal NumCim_cpci As Integer, ByVal NumCpd_cpci As Integer, ByVal NumPer_cpci As Integer, ByVal Prod_cpci As Integer)

        Try
            ValidaDELETE(CodPesCpd_cpci, Empresa_cpci, NumCim_cpci, NumCpd_cpci, NumPer_cpci, Prod_cpci)
            Dim objCustaProprietarioCustaImovelInfo As New CustaProprietarioCustaImovelInfo
            objCustaProprietarioCustaImovelInfo.Empresa_cpci = Empresa_cpci
            objCustaProprietarioCustaImovelInfo.Prod_cpci = Prod_cpci
            objCustaProprietarioCustaImovelInfo.NumPer_cpci = NumPer_cpci
            objCustaProprietarioCustaImovelInfo.CodPesCpd_cpci = CodPesCpd_cpci
            objCustaProprietarioCustaImovelInfo.NumCpd_cpci = NumCpd_cpci
            objCustaProprietarioCustaImovelInfo.NumCim_cpci = NumCim_cpci
            Delete(objCustaProprietarioCustaImovelInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, also removes the matching row from the loaded row set. The cursor
    ''' position and filter are saved before FindByPrimaryKey moves the cursor and restored
    ''' afterwards.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCustaProprietarioCustaImovelInfo As CustaProprietarioCustaImovelInfo)
        Dim objCustaProprietarioCustaImovel As CustaProprietarioCustaImovel = New CustaProprietarioCustaImovel()
        Try
            ValidaDELETE(objCustaProprietarioCustaImovelInfo.CodPesCpd_cpci, objCustaProprietarioCustaImovelInfo.Empresa_cpci, objCustaProprietarioCustaImovelInfo.NumCim_cpci, objCustaProprietarioCustaImovelInfo.NumCpd_cpci, objCustaProprietarioCustaImovelInfo.NumPer_cpci, objCustaProprietarioCustaImovelInfo.Prod_cpci)
            MyBase.Delete(objCustaProprietarioCustaImovelInfo)
            ' Skipped when no rows are loaded, since there is no local copy to remove.
            If (Me.RowCount) Then
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh Info carrying only the six key values copied from the
                ' caller's object.
                Dim objInfoFind As New CustaProprietarioCustaImovelInfo
                objInfoFind.Empresa_cpci = objCustaProprietarioCustaImovelInfo.Empresa_cpci
                objInfoFind.Prod_cpci = objCustaProprietarioCustaImovelInfo.Prod_cpci
                objInfoFind.NumPer_cpci = objCustaProprietarioCustaImovelInfo.NumPer_cpci
                objInfoFind.CodPesCpd_cpci = objCustaProprietarioCustaImovelInfo.CodPesCpd_cpci
                objInfoFind.NumCpd_cpci = objCustaProprietarioCustaImovelInfo.NumCpd_cpci
                objInfoFind.NumCim_cpci = objCustaProprietarioCustaImovelInfo.NumCim_cpci
                Me.FindByPrimaryKey(objInfoFind)
                ' Only a row that was found is deleted from the view, and AcceptChanges is applied
                ' to that current row alone.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, restoring the state ArmazenarPosicaoEFiltro
                ' stored.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Takes a snapshot of the current row into a new Info. The six values are Short and Integer
    ''' copies, so later changes to the row do not alter the returned object.
    ''' </summary>
    Public Function GetInfoData() As CustaProprietarioCustaImovelInfo
        Dim _CustaProprietarioCustaImovelInfo As CustaProprietarioCustaImovelInfo = New CustaProprietarioCustaImovelInfo()

        ' The copy is skipped when the view is at BOF or EOF, which happens with no current
        ' row. In that case the returned info keeps its default values.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            _CustaProprietarioCustaImovelInfo.Empresa_cpci = Me.Empresa_cpci
            _CustaProprietarioCustaImovelInfo.Prod_cpci = Me.Prod_cpci
            _CustaProprietarioCustaImovelInfo.NumPer_cpci = Me.NumPer_cpci
            _CustaProprietarioCustaImovelInfo.CodPesCpd_cpci = Me.CodPesCpd_cpci
            _CustaProprietarioCustaImovelInfo.NumCpd_cpci = Me.NumCpd_cpci
            _CustaProprietarioCustaImovelInfo.NumCim_cpci = Me.NumCim_cpci
        End If

        Return _CustaProprietarioCustaImovelInfo
    End Function
#End Region
End Class
