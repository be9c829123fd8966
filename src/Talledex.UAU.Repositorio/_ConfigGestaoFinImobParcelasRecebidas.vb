' Maps the ConfigGestaoFinImobParcelasRecebidas table, whose rows are keyed by Empresa_cgpr,
' Obra_cgpr and Tipo_cgpr, onto a row-cursor entity built on SqlClientEntity. Rows are loaded into
' the base recordset, the current row is read and written through typed and string properties, and
' the base class asks for insert, update and delete commands whose SQL is built here from the
' Parameters factory. The Info-based methods validate the key strings and then hand the object to
' the base class. For Delete, the matching row is also removed from the loaded view. The nested
' clause classes register where, aggregate and join conditions on the shared MyBase.Query. The
' column order Empresa, Obra, Tipo is repeated in CreateParameters, GetDeleteCommand,
' LoadByPrimaryKey and GetPrimaryKeyFields, and these must stay in step.
Imports Talledex.UAU.BO.Utilitarios
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so callers work through a derived class; every SQL statement below takes
''' its table name from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _ConfigGestaoFinImobParcelasRecebidas
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; each accessor passes its slot together with the column name
    ''' to GetField and reads or writes whatever Field that call returns.
    ''' </summary>
    Private fields As New MyFields()

    Public Sub New() 
        ' Every statement built below uses this value as the table name: LoadAll unbracketed, the
        ' other statements inside square brackets.
        Me.QuerySource = "ConfigGestaoFinImobParcelasRecebidas"
    End Sub

    ''' <summary>
    ''' Only delegates to the base; the Overloads AddNew that takes an Info object is a separate
    ''' path that validates and may reuse an existing row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' The plain SELECT has no placeholders, so no parameter list is passed.
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        ' Returns the base LoadFromSql result and replaces the loaded rows with every row of the
        ' table, with no filter.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Parameters are added in key order so the declaration text from CriaDeclaracaoParametros and
    ''' the key predicate from GetWherePrimaryKey refer to the same three names; the Boolean comes
    ''' straight from LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cgpr As Int16, ByVal Obra_cgpr As String, ByVal Tipo_cgpr As String) As Boolean

        Dim parameters As New System.Collections.Specialized.ListDictionary()
        Dim sqlCommand As String = ""
        Dim sqlPrimaryKeys As String = ""

        parameters.Add(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Empresa_cgpr, Empresa_cgpr)
        parameters.Add(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Obra_cgpr, Obra_cgpr)
        parameters.Add(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Tipo_cgpr, Tipo_cgpr)

        sqlCommand = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        sqlCommand = sqlCommand & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlPrimaryKeys
        sqlPrimaryKeys = GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlCommand & sqlPrimaryKeys, parameters, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and then reused, so COM callers always receive
    ''' the same name object.
    ''' </summary>
    Private colunmNamesCOM As ConfigGestaoFinImobParcelasRecebidasColumnNames

    Public Function ColumnNamesCOM() As ConfigGestaoFinImobParcelasRecebidasColumnNames
        If colunmNamesCOM Is Nothing Then
            colunmNamesCOM = New ConfigGestaoFinImobParcelasRecebidasColumnNames()
        End If
        Return colunmNamesCOM
    End Function

    ''' <summary>
    ''' The typed properties read and write the current row of the loaded recordset, so there must
    ''' be a current row; they do not touch the database until the base class saves.
    ''' </summary>
    Public Overridable Property Empresa_cgpr As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.Empresa_cgpr, "Empresa_cgpr"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(fields.Empresa_cgpr, "Empresa_cgpr"), Value)
        End Set
    End Property
    Public Overridable Property Obra_cgpr As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Obra_cgpr, "Obra_cgpr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.Obra_cgpr, "Obra_cgpr"), Value)
        End Set
    End Property
    Public Overridable Property Tipo_cgpr As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Tipo_cgpr, "Tipo_cgpr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.Tipo_cgpr, "Tipo_cgpr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps null and empty text both ways. Setting "" marks the column null, and reading a null
    ''' column gives "". Setting "12" goes through SetShortAsString and then the typed Empresa_cgpr
    ''' setter.
    ''' </summary>
    Public Overridable Property s_Empresa_cgpr As String
        Get
            If MyBase.IsColumnNull("Empresa_cgpr") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_cgpr, "Empresa_cgpr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_cgpr")
            Else
                Me.Empresa_cgpr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping as s_Empresa_cgpr. Because "" always means null here, an empty Obra_cgpr
    ''' cannot be stored through this property.
    ''' </summary>
    Public Overridable Property s_Obra_cgpr As String
        Get
            If MyBase.IsColumnNull("Obra_cgpr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Obra_cgpr, "Obra_cgpr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_cgpr")
            Else
                Me.Obra_cgpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same mapping for Tipo_cgpr; any non-empty text is passed through SetStringAsString before it
    ''' reaches the typed setter.
    ''' </summary>
    Public Overridable Property s_Tipo_cgpr As String
        Get
            If MyBase.IsColumnNull("Tipo_cgpr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Tipo_cgpr, "Tipo_cgpr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_cgpr")
            Else
                Me.Tipo_cgpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' One WhereClause per entity, built on first read; the conditions it creates are added to
    ''' MyBase.Query, so they affect later query-based loads on this same entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Built once per entity like Where; the aggregate parameters it creates also land on
    ''' MyBase.Query.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. With the
    ''' current three it produces INSERT INTO [ConfigGestaoFinImobParcelasRecebidas]
    ''' ([Empresa_cgpr],[Obra_cgpr],[Tipo_cgpr]) VALUES (?,?,?), so values bind by position in
    ''' append order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim parameterNames As New System.Text.StringBuilder()
        Dim parameterValues As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim p As Parameter
        For Each p In cmd.Parameters
            parameterNames.Append("[")
            ' Column names come from the parameter names with "@" removed, so a parameter name
            ' must match its column exactly.
            parameterNames.Append(p.Name.Replace("@", ""))
            parameterNames.Append("],")
            parameterValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists; this relies on at
        ' least one parameter being appended, which CreateParameters always does.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                parameterNames.ToString(0, parameterNames.Length - 1), parameterValues.ToString(0, parameterValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Only the parameter collection is built here; the UPDATE text itself comes from the base
    ''' GetSQLUpdate, which receives the same three key parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' The command text starts with the parameter declaration produced from cmd and is followed by
    ''' the DELETE, whose WHERE part comes from the base key predicate over the three key columns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim nome As New System.Text.StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Empresa_cgpr)
        cmd.Parameters.Append(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Obra_cgpr)
        cmd.Parameters.Append(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Tipo_cgpr)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Sets the parameter order for insert and update. Each read of a Parameters property calls
    ''' CriaADODBAParameter again, so every command gets its own Parameter objects.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Empresa_cgpr)
        cmd.Parameters.Append(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Obra_cgpr)
        cmd.Parameters.Append(_ConfigGestaoFinImobParcelasRecebidas.Parameters.Tipo_cgpr)

    End Sub

    ''' <summary>
    ''' Names the key columns in the same order as the parameters; the base class builds its key
    ''' predicates and lookups from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_cgpr", "Obra_cgpr", "Tipo_cgpr"}

    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so each call costs Index moves.
    ''' With RowCount 3, Index 2 ends on the third row. Index 0 or any negative value ends on
    ''' the first row. Index 3 or more steps to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        ' With RowCount 0, every Index enters this branch and the loop runs zero times, so only
        ' Rewind happens.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For ind As Int32 = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next ind
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For ind As Int32 = 0 To Index - 1
                MyBase.MoveNext()
            Next ind
        End If

    End Sub


    ''' <summary>
    ''' Built on first read and handed to Query.SetJoins once, so the proxy and the query keep
    ''' working with the same join list afterwards.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    
    ''' <summary>
    ''' The Catch only rethrows with Throw, which keeps the original stack trace; validation here is
    ''' limited to the not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigGestaoFinImobParcelasRecebidasInfo As ConfigGestaoFinImobParcelasRecebidasInfo)
        Try
            ValidaDadosNotNull(objConfigGestaoFinImobParcelasRecebidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Empresa_cgpr As Int16, ByVal Obra_cgpr As String, ByVal Tipo_cgpr As String)

    End Sub
    ''' <summary>
    ''' Collects the names of missing key strings and raises a single exception for them. If both
    ''' are Nothing, CampoPK is "Obra_cgpr,Tipo_cgpr,", trailing comma included. Empty strings pass,
    ''' and Empresa_cgpr is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigGestaoFinImobParcelasRecebidasInfo As ConfigGestaoFinImobParcelasRecebidasInfo)
        Dim CampoPK As String = ""
        Try
            If objConfigGestaoFinImobParcelasRecebidasInfo.Obra_cgpr Is Nothing Then
                CampoPK = CampoPK & "Obra_cgpr,"
            End If
            If objConfigGestaoFinImobParcelasRecebidasInfo.Tipo_cgpr Is Nothing Then
                CampoPK = CampoPK & "Tipo_cgpr,"
            End If
            If CampoPK <> "" Then
                Throw New ExceptionValoresInvalidos("", CampoPK)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When rows are loaded, FindByPrimaryKey decides which row gets the values. If the DefaultView
    ''' is not at EOF, the row it found is overwritten; otherwise a new row is added. With no rows,
    ''' the search is skipped and a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigGestaoFinImobParcelasRecebidasInfo As ConfigGestaoFinImobParcelasRecebidasInfo)
        Try
            ValidaDados(objConfigGestaoFinImobParcelasRecebidasInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objConfigGestaoFinImobParcelasRecebidasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The assignments run after positioning, so they write into whichever row is current:
            ' the one found or the new one.
            Me.Empresa_cgpr = objConfigGestaoFinImobParcelasRecebidasInfo.Empresa_cgpr
            Me.Obra_cgpr = objConfigGestaoFinImobParcelasRecebidasInfo.Obra_cgpr
            Me.Tipo_cgpr = objConfigGestaoFinImobParcelasRecebidasInfo.Tipo_cgpr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then passes the Info object to the base Insert; any exception from either step
    ''' reaches the caller unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objConfigGestaoFinImobParcelasRecebidasInfo As ConfigGestaoFinImobParcelasRecebidasInfo)
        Try
            ValidaDados(objConfigGestaoFinImobParcelasRecebidasInfo)
            MyBase.Insert(objConfigGestaoFinImobParcelasRecebidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, so missing key strings are reported before the base
    ''' Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objConfigGestaoFinImobParcelasRecebidasInfo As ConfigGestaoFinImobParcelasRecebidasInfo)
        Try
            ValidaDados(objConfigGestaoFinImobParcelasRecebidasInfo)
            MyBase.Alter(objConfigGestaoFinImobParcelasRecebidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Packs the three key values into an Info object so both Delete overloads follow the same
    ''' path.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_cgpr As Int16, ByVal Obra_cgpr As String, ByVal Tipo_cgpr As String)
        Try
            ValidaDELETE(Empresa_cgpr, Obra_cgpr, Tipo_cgpr)
            Dim objInfo As New ConfigGestaoFinImobParcelasRecebidasInfo()
            objInfo.Empresa_cgpr = Empresa_cgpr
            objInfo.Obra_cgpr = Obra_cgpr
            objInfo.Tipo_cgpr = Tipo_cgpr
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Runs the base Delete first. If rows are loaded, it then removes the matching row from the
    ''' local view as well, so the view and the table stay in step.
    ''' </summary>
    Public Sub Delete(ByVal objConfigGestaoFinImobParcelasRecebidasInfo As ConfigGestaoFinImobParcelasRecebidasInfo)
        Dim objInfoLocalizate As New ConfigGestaoFinImobParcelasRecebidas()
        Try
            ValidaDELETE(objConfigGestaoFinImobParcelasRecebidasInfo.Empresa_cgpr, objConfigGestaoFinImobParcelasRecebidasInfo.Obra_cgpr, objConfigGestaoFinImobParcelasRecebidasInfo.Tipo_cgpr)
            MyBase.Delete(objConfigGestaoFinImobParcelasRecebidasInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the three key values are copied into a fresh Info object, which is then
                ' used for the local search.
                Dim newObjConfigGestaoFinImobParcelasRecebidasInfo As New ConfigGestaoFinImobParcelasRecebidasInfo()
                newObjConfigGestaoFinImobParcelasRecebidasInfo.Empresa_cgpr = objConfigGestaoFinImobParcelasRecebidasInfo.Empresa_cgpr
                newObjConfigGestaoFinImobParcelasRecebidasInfo.Obra_cgpr = objConfigGestaoFinImobParcelasRecebidasInfo.Obra_cgpr
                newObjConfigGestaoFinImobParcelasRecebidasInfo.Tipo_cgpr = objConfigGestaoFinImobParcelasRecebidasInfo.Tipo_cgpr
                MyBase.FindByPrimaryKey(newObjConfigGestaoFinImobParcelasRecebidasInfo)
                ' EOF after the search means no loaded row has that key, so nothing is removed
                ' locally.
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row (adAffectCurrent) and then calls AcceptChanges
                    ' for that same row after the base Delete has already run.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row's key values into a new Info object; changing the result afterwards
    ''' does not change the row.
    ''' </summary>
    Public Function GetInfoData() As ConfigGestaoFinImobParcelasRecebidasInfo
        Dim objInfo As New ConfigGestaoFinImobParcelasRecebidasInfo()

        ' This is false when BOF or EOF is true, i.e. there is no current row. In that case
        ' the returned object keeps its default values instead of reading fields.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.Empresa_cgpr = Me.Empresa_cgpr
            objInfo.Obra_cgpr = Me.Obra_cgpr
            objInfo.Tipo_cgpr = Me.Tipo_cgpr
        End If

        Return objInfo

    End Function

    ''' <summary>
    ''' Parameter factory: each property builds a new ADODB parameter with its name, SQL type and
    ''' size, SmallInt with size 0 and VarChar with sizes 5 and 3. The names with "@" removed are
    ''' used as column names in GetInsertCommand and AddJoinCondition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters 
    
        Public Shared ReadOnly Property Empresa_cgpr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cgpr", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_cgpr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cgpr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_cgpr As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cgpr", SqlDbType.VarChar, 3)
            End Get
        End Property

    End Class
    
    ''' <summary>
    ''' COM-visible copy of the column names, returned by ColumnNamesCOM; the ColumnNames constants
    ''' below hold the same strings for .NET callers and must be kept identical.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass> _
    Public Class ConfigGestaoFinImobParcelasRecebidasColumnNames
        Public ReadOnly Property Empresa_cgpr As String
            Get
                Return "Empresa_cgpr"
            End Get
        End Property
        Public ReadOnly Property Obra_cgpr As String
            Get
                Return "Obra_cgpr"
            End Get
        End Property
        Public ReadOnly Property Tipo_cgpr As String
            Get
                Return "Tipo_cgpr"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Constants used by the where, aggregate and join tear-offs; the tear-off join conditions are
    ''' also stored under these strings.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_cgpr As String = "Empresa_cgpr"
        Public Const Obra_cgpr As String = "Obra_cgpr"
        Public Const Tipo_cgpr As String = "Tipo_cgpr"

    End Class

    ''' <summary>
    ''' A private container holding one Field reference per column; only the accessors in this class
    ''' read or assign it, through GetField.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_cgpr As UAUADODB.Field
        Private _Obra_cgpr As UAUADODB.Field
        Private _Tipo_cgpr As UAUADODB.Field

#Region "ColumnProperty"

        Public Property Empresa_cgpr As UAUADODB.Field
            Get
                Return Me._Empresa_cgpr
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Empresa_cgpr = value
            End Set
        End Property
        Public Property Obra_cgpr As UAUADODB.Field
            Get
                Return Me._Obra_cgpr
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Obra_cgpr = value
            End Set
        End Property
        Public Property Tipo_cgpr As UAUADODB.Field
            Get
                Return Me._Tipo_cgpr
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Tipo_cgpr = value
            End Set
        End Property
#End Region
    End Class

    ''' <summary>
    ''' Builds equality conditions on the entity's Query. The column properties cache the first
    ''' WhereParameter, so reading Where.Empresa_cgpr twice registers one condition, while each read
    ''' of TearOff.Empresa_cgpr registers a new one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter


#Region "WhereParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_cgpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cgpr, Parameters.Empresa_cgpr, WhereParameter.Operand.Equal)
                    ' Each condition is registered under the entity's QuerySource with
                    ' Operand.Equal; a caller can still change the returned WhereParameter before
                    ' the query runs.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_cgpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cgpr, Parameters.Obra_cgpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tipo_cgpr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cgpr, Parameters.Tipo_cgpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property Empresa_cgpr() As WhereParameter 
            Get
                If _Empresa_cgpr_W Is Nothing Then
                    _Empresa_cgpr_W = TearOff.Empresa_cgpr
                End If
                Return _Empresa_cgpr_W
            End Get
        End Property
        Public ReadOnly Property Obra_cgpr() As WhereParameter 
            Get
                If _Obra_cgpr_W Is Nothing Then
                    _Obra_cgpr_W = TearOff.Obra_cgpr
                End If
                Return _Obra_cgpr_W
            End Get
        End Property
        Public ReadOnly Property Tipo_cgpr() As WhereParameter 
            Get
                If _Tipo_cgpr_W Is Nothing Then
                    _Tipo_cgpr_W = TearOff.Tipo_cgpr
                End If
                Return _Tipo_cgpr_W
            End Get
        End Property

        Private _Empresa_cgpr_W As WhereParameter = Nothing
        Private _Obra_cgpr_W As WhereParameter = Nothing
        Private _Tipo_cgpr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed: flushing alone would leave the cached properties returning
        ''' parameters that are no longer in the query, and clearing alone would leave old
        ''' conditions registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_cgpr_W = Nothing
            _Obra_cgpr_W = Nothing
            _Tipo_cgpr_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Same caching pattern as WhereClause, but aggregate parameters are added to the Query without
    ''' a table name.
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

        Private _tearOff As TearOffAggregateParameter


#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read creates and registers a new AggregateParameter; only the cached
            ''' properties below avoid duplicates.
            ''' </summary>
            Public ReadOnly Property Empresa_cgpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cgpr, Parameters.Empresa_cgpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_cgpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cgpr, Parameters.Obra_cgpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cgpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cgpr, Parameters.Tipo_cgpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property Empresa_cgpr() As AggregateParameter 
            Get
                If _Empresa_cgpr_W Is Nothing Then
                    _Empresa_cgpr_W = TearOff.Empresa_cgpr
                End If
                Return _Empresa_cgpr_W
            End Get
        End Property

        Public ReadOnly Property Obra_cgpr() As AggregateParameter 
            Get
                If _Obra_cgpr_W Is Nothing Then
                    _Obra_cgpr_W = TearOff.Obra_cgpr
                End If
                Return _Obra_cgpr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cgpr() As AggregateParameter 
            Get
                If _Tipo_cgpr_W Is Nothing Then
                    _Tipo_cgpr_W = TearOff.Tipo_cgpr
                End If
                Return _Tipo_cgpr_W
            End Get
        End Property

        Private _Empresa_cgpr_W As AggregateParameter = Nothing
        Private _Obra_cgpr_W As AggregateParameter = Nothing
        Private _Tipo_cgpr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the Query together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_cgpr_W = Nothing
            _Obra_cgpr_W = Nothing
            _Tipo_cgpr_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy.Item creates a new wrapper on each read, so the _J
    ''' caches and TearOff last only as long as the wrapper a caller keeps.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
   
        ''' <summary>
        ''' Passes the column name to the JoinParameter as a result column taken from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn() 
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Removes every condition of this join, including those cached in the _J fields. Those
        ''' fields are set back to Nothing, so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cgpr_J = Nothing
            Me._Obra_cgpr_J = Nothing
            Me._Tipo_cgpr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim fromColumnName As String

            If FromJoinClause Is Nothing Then
                fromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
                Return Me._joinparameter.JoinConditions(fromColumnName)
            Else
                ' The last argument is Nothing here, while the tear-off conditions pass this
                ' table's name; both kinds go into the same JoinConditions collection.
                Dim join As JoinCondition = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
                Return join
            End If

        End Function

        ''' <summary>
        ''' Caches the tear-off result; the tear-off itself reuses existing keys, so repeated reads
        ''' never add duplicate conditions.
        ''' </summary>
        Public ReadOnly Property Empresa_cgpr() As JoinCondition
            Get
                If _Empresa_cgpr_J Is Nothing Then
                    _Empresa_cgpr_J = TearOff.Empresa_cgpr
                End If
                Return _Empresa_cgpr_J
            End Get
        End Property
        Public ReadOnly Property Obra_cgpr() As JoinCondition
            Get
                If _Obra_cgpr_J Is Nothing Then
                    _Obra_cgpr_J = TearOff.Obra_cgpr
                End If
                Return _Obra_cgpr_J
            End Get
        End Property
        Public ReadOnly Property Tipo_cgpr() As JoinCondition
            Get
                If _Tipo_cgpr_J Is Nothing Then
                    _Tipo_cgpr_J = TearOff.Tipo_cgpr
                End If
                Return _Tipo_cgpr_J
            End Get
        End Property

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Looks up conditions under the bare column name and creates one with Operand.Equal and
        ''' this table's name only when that key is missing.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cgpr() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' AddJoinCondition with a Nothing FromJoinClause produces the same bare key
                    ' from "@Empresa_cgpr", so both routes share one entry.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cgpr) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_cgpr)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_cgpr, Parameters.Empresa_cgpr, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasRecebidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property Obra_cgpr() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cgpr) Then
                        where = _clause.JoinConditions(ColumnNames.Obra_cgpr)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_cgpr, Parameters.Obra_cgpr, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasRecebidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property
            Public ReadOnly Property Tipo_cgpr() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cgpr) Then
                        where = _clause.JoinConditions(ColumnNames.Tipo_cgpr)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_cgpr, Parameters.Tipo_cgpr, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigGestaoFinImobParcelasRecebidas")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        Private _Empresa_cgpr_J As JoinCondition = Nothing
        Private _Obra_cgpr_J As JoinCondition = Nothing
        Private _Tipo_cgpr_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Joins are looked up by alias. Item returns a new JoinClause over the stored JoinParameter,
    ''' or Nothing when the alias is missing, so callers must check for Nothing before use.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy : Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Dim join As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
                    Return join
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
