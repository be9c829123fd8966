''' <summary>
''' Base entity for the NotasFiscaisOutrasInf table, keyed by Empresa_nfoi plus NumNf_nfoi plus Num_nfoi.
''' </summary>
Public MustInherit Class _NotasFiscaisOutrasInf
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the cached field handles; each typed property passes its slot to GetField together
    ''' with the matching column name, so a slot and its name must stay paired when columns are
    ''' added or renamed.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and then reused, so every filter set through Where on
    ''' this entity goes through one WhereClause and shares its cached parameters.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public Sub New()
        ' QuerySource names the table used by every statement built below: LoadAll,
        ' LoadByPrimaryKey, the insert, update and delete commands, and the where parameters that
        ' the TearOff registers under this same name.
        Me.QuerySource = "NotasFiscaisOutrasInf"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_nfoi() As WhereParameter
                Get
                    ' Pairs the column name with the named parameter from Parameters and the Equal
                    ' operand, and registers it under QuerySource before returning it, so the
                    ' caller only has to set the value on the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfoi, Parameters.Empresa_nfoi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNf_nfoi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNf_nfoi, Parameters.NumNf_nfoi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_nfoi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nfoi, Parameters.Num_nfoi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_nfoi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_nfoi, Parameters.Descr_nfoi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read delegates to TearOff, which both creates and registers the parameter;
        ''' later reads return the cached object without registering it again.
        ''' </summary>
        Public ReadOnly Property Empresa_nfoi() As WhereParameter
            Get
                If _Empresa_nfoi_W Is Nothing Then
                    _Empresa_nfoi_W = TearOff.Empresa_nfoi
                End If
                Return _Empresa_nfoi_W
            End Get
        End Property

        Public ReadOnly Property NumNf_nfoi() As WhereParameter
            Get
                If _NumNf_nfoi_W Is Nothing Then
                    _NumNf_nfoi_W = TearOff.NumNf_nfoi
                End If
                Return _NumNf_nfoi_W
            End Get
        End Property

        Public ReadOnly Property Num_nfoi() As WhereParameter
            Get
                If _Num_nfoi_W Is Nothing Then
                    _Num_nfoi_W = TearOff.Num_nfoi
                End If
                Return _Num_nfoi_W
            End Get
        End Property

        Public ReadOnly Property Descr_nfoi() As WhereParameter
            Get
                If _Descr_nfoi_W Is Nothing Then
                    _Descr_nfoi_W = TearOff.Descr_nfoi
                End If
                Return _Descr_nfoi_W
            End Get
        End Property

        Private _Empresa_nfoi_W As WhereParameter = Nothing
        Private _NumNf_nfoi_W As WhereParameter = Nothing
        Private _Num_nfoi_W As WhereParameter = Nothing
        Private _Descr_nfoi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed: clearing only the cache would leave the old conditions in the
        ''' query, and flushing only would make the next property read return a parameter that is no
        ''' longer part of the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_nfoi_W = Nothing
            _NumNf_nfoi_W = Nothing
            _Num_nfoi_W = Nothing
            _Descr_nfoi_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' entity is the object whose Query and QuerySource the TearOff uses when it registers each
        ''' parameter.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and then reused; it holds a reference back to this clause
        ''' to reach the entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
        Private _entity As BusinessEntity
    End Class
#End Region

    Public Function LoadAll() As Boolean
        ' Reads every row of the table with no parameters and returns the Boolean result of
        ' LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nfoi As Short, ByVal NumNf_nfoi As Integer, ByVal Num_nfoi As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        parameters.Add(_NotasFiscaisOutrasInf.Parameters.Empresa_nfoi, Empresa_nfoi)
        parameters.Add(_NotasFiscaisOutrasInf.Parameters.NumNf_nfoi, NumNf_nfoi)
        parameters.Add(_NotasFiscaisOutrasInf.Parameters.Num_nfoi, Num_nfoi)
        Dim _sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        _sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_sql, parameters)
    End Function

    Private _columnNamesCOM As NotasFiscaisOutrasInfColumnNames = Nothing
    ''' <summary>
    ''' Created on first call and then reused; it exposes the same ColumnNames constants as instance
    ''' properties on a ComClass type, since a constants class is not available that way.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotasFiscaisOutrasInfColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New NotasFiscaisOutrasInfColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Typed as Short to match the SmallInt parameter for this column; the other two key columns
    ''' are Integer to match their Int parameters.
    ''' </summary>
    Public Overridable Property Empresa_nfoi As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields._Empresa_nfoi, ColumnNames.Empresa_nfoi))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields._Empresa_nfoi, ColumnNames.Empresa_nfoi), Value)
        End Set
    End Property

    Public Overridable Property NumNf_nfoi As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._NumNf_nfoi, ColumnNames.NumNf_nfoi))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._NumNf_nfoi, ColumnNames.NumNf_nfoi), Value)
        End Set
    End Property

    Public Overridable Property Num_nfoi As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields._Num_nfoi, ColumnNames.Num_nfoi))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields._Num_nfoi, ColumnNames.Num_nfoi), Value)
        End Set
    End Property

    Public Overridable Property Descr_nfoi As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields._Descr_nfoi, ColumnNames.Descr_nfoi))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields._Descr_nfoi, ColumnNames.Descr_nfoi), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column: a null column reads as String.Empty, and assigning String.Empty
    ''' sets the column to null instead of parsing it; any other text is converted by
    ''' SetShortAsString and stored through Empresa_nfoi, so "" and null round-trip to each other.
    ''' </summary>
    Public Overridable Property s_Empresa_nfoi As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_nfoi) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields._Empresa_nfoi, ColumnNames.Empresa_nfoi))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_nfoi)
            Else
                Me.Empresa_nfoi = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_Empresa_nfoi, with the text converted by
    ''' SetIntegerAsString and stored through NumNf_nfoi.
    ''' </summary>
    Public Overridable Property s_NumNf_nfoi As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumNf_nfoi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._NumNf_nfoi, ColumnNames.NumNf_nfoi))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumNf_nfoi)
            Else
                Me.NumNf_nfoi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping, with the text converted by SetIntegerAsString and stored
    ''' through Num_nfoi.
    ''' </summary>
    Public Overridable Property s_Num_nfoi As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_nfoi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields._Num_nfoi, ColumnNames.Num_nfoi))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_nfoi)
            Else
                Me.Num_nfoi = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because String.Empty maps to null here, an empty description set through this property is
    ''' stored as null rather than as an empty string; use Descr_nfoi to assign an empty string
    ''' directly.
    ''' </summary>
    Public Overridable Property s_Descr_nfoi As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descr_nfoi) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields._Descr_nfoi, ColumnNames.Descr_nfoi))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descr_nfoi)
            Else
                Me.Descr_nfoi = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the single WhereClause for this entity, creating it on first read with this entity
    ''' as its owner.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Each property builds a new parameter object on every read, so each command gets its own
    ''' instances. The names are the column names prefixed with "@", which GetInsertCommand relies
    ''' on when it strips the "@" to get column names.
    ''' </summary>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_nfoi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfoi", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNf_nfoi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNf_nfoi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_nfoi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_nfoi", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_nfoi As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_nfoi", SqlDbType.VarChar, 0)
            End Get
        End Property

    End Class

    <ComClass()> _
    Public Class NotasFiscaisOutrasInfColumnNames

        Public ReadOnly Property Empresa_nfoi As String
            Get
                Return ColumnNames.Empresa_nfoi
            End Get
        End Property

        Public ReadOnly Property NumNf_nfoi As String
            Get
                Return ColumnNames.NumNf_nfoi
            End Get
        End Property

        Public ReadOnly Property Num_nfoi As String
            Get
                Return ColumnNames.Num_nfoi
            End Get
        End Property

        Public ReadOnly Property Descr_nfoi As String
            Get
                Return ColumnNames.Descr_nfoi
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_nfoi As String = "Empresa_nfoi"
        Public Const NumNf_nfoi As String = "NumNf_nfoi"
        Public Const Num_nfoi As String = "Num_nfoi"
        Public Const Descr_nfoi As String = "Descr_nfoi"
    End Class

    Private Class MyFields
        Public _Empresa_nfoi As UAUADODB.Field
        Public _NumNf_nfoi As UAUADODB.Field
        Public _Num_nfoi As UAUADODB.Field
        Public _Descr_nfoi As UAUADODB.Field
    End Class

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim FieldNames As Text.StringBuilder = New Text.StringBuilder()
        Dim FieldValues As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As UAUADODB.Parameter In cmd.Parameters
            FieldNames.Append("[" + p.Name.Replace("@", "") + "],")
            FieldValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Me.QuerySource, FieldNames.ToString(0, FieldNames.Length - 1), FieldValues.ToString(0, FieldValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' All four parameters are appended and GetSQLUpdate builds the statement text from that same
    ''' collection, so the text and the bound parameters come from one list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, since the row is identified by key alone; their
    ''' declaration text is placed before the DELETE, and the WHERE text comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_nfoi)
        cmd.Parameters.Append(Parameters.NumNf_nfoi)
        cmd.Parameters.Append(Parameters.Num_nfoi)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here fixes both the column order of the insert and the binding of its positional
    ''' "?" placeholders, so columns must be added in the same position for every command that uses
    ''' this method.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_nfoi)
        cmd.Parameters.Append(Parameters.NumNf_nfoi)
        cmd.Parameters.Append(Parameters.Num_nfoi)
        cmd.Parameters.Append(Parameters.Descr_nfoi)
    End Sub

    ''' <summary>
    ''' Lists the three key columns; these literals must equal the ColumnNames constants for
    ''' Empresa_nfoi, NumNf_nfoi and Num_nfoi.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_nfoi", "NumNf_nfoi", "Num_nfoi"}
    End Function

    ''' <summary>
    ''' Starts a new row, then copies each of the four columns from the info object: a column that
    ''' is null there is set to null here, otherwise its value is assigned through the typed
    ''' property, so nulls are kept rather than turned into zero or an empty string.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotasFiscaisOutrasInfInfo As NotasFiscaisOutrasInfInfo)
        MyBase.AddNew()
        If objNotasFiscaisOutrasInfInfo.IsColumnNull(ColumnNames.Empresa_nfoi) Then
            Me.SetColumnNull(ColumnNames.Empresa_nfoi)
        Else
            Me.Empresa_nfoi = objNotasFiscaisOutrasInfInfo.Empresa_nfoi
        End If
        If objNotasFiscaisOutrasInfInfo.IsColumnNull(ColumnNames.NumNf_nfoi) Then
            Me.SetColumnNull(ColumnNames.NumNf_nfoi)
        Else
            Me.NumNf_nfoi = objNotasFiscaisOutrasInfInfo.NumNf_nfoi
        End If
        If objNotasFiscaisOutrasInfInfo.IsColumnNull(ColumnNames.Num_nfoi) Then
            Me.SetColumnNull(ColumnNames.Num_nfoi)
        Else
            Me.Num_nfoi = objNotasFiscaisOutrasInfInfo.Num_nfoi
        End If
        If objNotasFiscaisOutrasInfInfo.IsColumnNull(ColumnNames.Descr_nfoi) Then
            Me.SetColumnNull(ColumnNames.Descr_nfoi)
        Else
            Me.Descr_nfoi = objNotasFiscaisOutrasInfInfo.Descr_nfoi
        End If
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base Insert; this overload adds no logic of its own.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objNotasFiscaisOutrasInfInfo As NotasFiscaisOutrasInfInfo)
        MyBase.Insert(objNotasFiscaisOutrasInfInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNotasFiscaisOutrasInfInfo As NotasFiscaisOutrasInfInfo)
        MyBase.Alter(objNotasFiscaisOutrasInfInfo)
    End Sub

    ''' <summary>
    ''' Passes the info object straight to the base Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNotasFiscaisOutrasInfInfo As NotasFiscaisOutrasInfInfo)
        MyBase.Delete(objNotasFiscaisOutrasInfInfo)
    End Sub

    ''' <summary>
    ''' Always returns a new info object; when there are no rows or the cursor is past the end, it
    ''' comes back with no column assigned, and null columns on the current row are likewise left
    ''' unassigned on it.
    ''' </summary>
    Public Function GetInfoData() As NotasFiscaisOutrasInfInfo
        Dim objNotasFiscaisOutrasInfInfo As NotasFiscaisOutrasInfInfo = New NotasFiscaisOutrasInfInfo
        ' Guards every column read, so the typed getters are only called while the entity is
        ' positioned on a row.
        If Not (Me.RowCount = 0 OrElse Me.EOF) Then
            If Not Me.IsColumnNull(ColumnNames.Empresa_nfoi) Then objNotasFiscaisOutrasInfInfo.Empresa_nfoi = Me.Empresa_nfoi
            If Not Me.IsColumnNull(ColumnNames.NumNf_nfoi) Then objNotasFiscaisOutrasInfInfo.NumNf_nfoi = Me.NumNf_nfoi
            If Not Me.IsColumnNull(ColumnNames.Num_nfoi) Then objNotasFiscaisOutrasInfInfo.Num_nfoi = Me.Num_nfoi
            If Not Me.IsColumnNull(ColumnNames.Descr_nfoi) Then objNotasFiscaisOutrasInfInfo.Descr_nfoi = Me.Descr_nfoi
        End If
        Return objNotasFiscaisOutrasInfInfo
    End Function

End Class
