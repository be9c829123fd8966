' Maps the HistoricoPrecoOrcamento table onto a SqlClientEntity. Typed and string properties read
' and write the columns of the current row, and LoadAll and LoadByPrimaryKey fill the row set from
' SQL built on QuerySource. The nested Parameters and ColumnNames classes supply each column's ADO
' parameter and name. The insert, update and delete commands, the Where, Aggregate and join
' builders all draw on those two classes, so a column added to the table has to be added to every
' one of them in step. The Info-based AddNew, Insert, Alter and Delete validate the info object
' first and then hand it to the base entity. Delete also removes the matching row from the loaded
' set, and GetInfoData copies the current row back into a fresh info object.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Every member works against the table named in QuerySource. It also works against the row the
''' base entity's cursor is on, so calls that move the cursor (FindByPrimaryKey, Item, Rewind)
''' change what the typed properties read and write.
''' </summary>
Public MustInherit Class _HistoricoPrecoOrcamento
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed and string accessor passes the matching slot to
    ''' GetField, together with the column name from ColumnNames.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Default Constructor"
    '''///<summary>
    '''/// Default Constructor.  
    '''/// </summary>
    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands and every where registration. It must be set before any of those run, which is
        ' why it is assigned here.
        Me.QuerySource = "HistoricoPrecoOrcamento"
    End Sub
    '''///<summary>
    '''/// Add a new row in the HistoricoPrecoOrcamento table.
    '''/// </summary>
    Public Overrides Sub AddNew()
        ' Defers straight to the base. The Info overload further down decides whether a new row is
        ' needed or an existing one is reused.
        MyBase.AddNew()
    End Sub

#End Region

#Region "LoadAll Batch Method"
    ''' <summary>
    ''' Selects every column of every row in the table. No parameters are passed, and the Boolean is
    ''' whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing


        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "LoadByPrimaryKey Method"
    ''' <summary>
    ''' The key value is stored in the dictionary under the Num_hpo parameter. The text that
    ''' CriaDeclaracaoParametros builds from that dictionary is placed ahead of the SELECT, so the
    ''' WHERE predicate can refer to the parameter.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_hpo As Integer) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim sql As String = ""
        Dim wherePrimaryKey As String = ""
        parametros.Add(Parameters.Num_hpo, Num_hpo)


        ' At this point wherePrimaryKey is still empty, so sql ends in "WHERE ". The predicate
        ' from GetWherePrimaryKey is appended in the LoadFromSql call below, and that
        ' concatenation is what completes the statement.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(parametros) + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return Me.LoadFromSql(sql + wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "Column Names Method"
    ''' <summary>
    ''' Creates the COM-visible names object on first use and keeps it in vp, so later calls return
    ''' the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoPrecoOrcamentoColumnNames
        If vp Is Nothing Then
            vp = New HistoricoPrecoOrcamentoColumnNames()
        End If
        Return vp
    End Function
    Private vp As HistoricoPrecoOrcamentoColumnNames

#End Region
#Region "Fields Strongly Typed"
    ''' <summary>
    ''' Each typed property resolves its column through GetField, using the cached slot and the
    ''' column name. It then converts with the base Get/Set helper for that type. Num_hpo is both
    ''' the primary key and the identity column.
    ''' </summary>
    Public Overridable Property Num_hpo As Integer
        Get

            Return MyBase.GetInteger(MyBase.GetField(fields.Num_hpo, ColumnNames.Num_hpo))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_hpo, ColumnNames.Num_hpo), value)
        End Set
    End Property
    ''' <summary>
    ''' The Double type here matches the adDouble parameter declared in Parameters. Keep the
    ''' property type and the parameter type in step if either one changes.
    ''' </summary>
    Public Overridable Property PrecoAnt_hpo As Double
        Get

            Return MyBase.GetDouble(MyBase.GetField(fields.PrecoAnt_hpo, ColumnNames.PrecoAnt_hpo))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PrecoAnt_hpo, ColumnNames.PrecoAnt_hpo), value)
        End Set
    End Property
    Public Overridable Property PrecoPos_hpo As Double
        Get

            Return MyBase.GetDouble(MyBase.GetField(fields.PrecoPos_hpo, ColumnNames.PrecoPos_hpo))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PrecoPos_hpo, ColumnNames.PrecoPos_hpo), value)
        End Set
    End Property
    ''' <summary>
    ''' AddNew(info) copies this value without a null check. ValidaDadosNotNull is the only guard on
    ''' it.
    ''' </summary>
    Public Overridable Property DataAlt_hpo As DateTime
        Get

            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_hpo, ColumnNames.DataAlt_hpo))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_hpo, ColumnNames.DataAlt_hpo), value)
        End Set
    End Property
    ''' <summary>
    ''' Byte here corresponds to the TinyInt parameter, so values run from 0 to 255.
    ''' </summary>
    Public Overridable Property Origem_hpo As Byte
        Get

            Return MyBase.GetByte(MyBase.GetField(fields.Origem_hpo, ColumnNames.Origem_hpo))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Origem_hpo, ColumnNames.Origem_hpo), value)
        End Set
    End Property
    ''' <summary>
    ''' This is the only column whose null state AddNew(info) and GetInfoData carry across
    ''' explicitly. The other columns are copied as plain values.
    ''' </summary>
    Public Overridable Property DescrOrigem_hpo As String
        Get

            Return MyBase.GetString(MyBase.GetField(fields.DescrOrigem_hpo, ColumnNames.DescrOrigem_hpo))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrOrigem_hpo, ColumnNames.DescrOrigem_hpo), value)
        End Set
    End Property
    Public Overridable Property UsrAlt_hpo As String
        Get

            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_hpo, ColumnNames.UsrAlt_hpo))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_hpo, ColumnNames.UsrAlt_hpo), value)
        End Set
    End Property
    ''' <summary>
    ''' Short here corresponds to the SmallInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property Empresa_hpo As Short
        Get

            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_hpo, ColumnNames.Empresa_hpo))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_hpo, ColumnNames.Empresa_hpo), value)
        End Set
    End Property
    Public Overridable Property Obra_hpo As String
        Get

            Return MyBase.GetString(MyBase.GetField(fields.Obra_hpo, ColumnNames.Obra_hpo))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_hpo, ColumnNames.Obra_hpo), value)
        End Set
    End Property
    ''' <summary>
    ''' CodOrc_hpo uses Integer, the same type as the key, and maps to an Int parameter.
    ''' </summary>
    Public Overridable Property CodOrc_hpo As Integer
        Get

            Return MyBase.GetInteger(MyBase.GetField(fields.CodOrc_hpo, ColumnNames.CodOrc_hpo))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodOrc_hpo, ColumnNames.CodOrc_hpo), value)
        End Set
    End Property
    Public Overridable Property CodIns_hpo As String
        Get

            Return MyBase.GetString(MyBase.GetField(fields.CodIns_hpo, ColumnNames.CodIns_hpo))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_hpo, ColumnNames.CodIns_hpo), value)
        End Set
    End Property

#End Region
#Region "String Property Accessors"


    ''' <summary>
    ''' The s_ accessors map database null to and from the empty string. If the column is null, the
    ''' getter returns "". Setting "" calls SetColumnNull rather than storing 0. Setting "42"
    ''' converts through SetIntegerAsString and then goes through the typed Num_hpo setter.
    ''' </summary>
    Public Overridable Property s_Num_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hpo, ColumnNames.Num_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_hpo)
            Else
                Me.Num_hpo = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' As with s_Num_hpo, a non-empty string is parsed by SetDoubleAsString before reaching
    ''' PrecoAnt_hpo. A string that cannot be parsed therefore fails inside that helper, not in the
    ''' setter.
    ''' </summary>
    Public Overridable Property s_PrecoAnt_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.PrecoAnt_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoAnt_hpo, ColumnNames.PrecoAnt_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PrecoAnt_hpo)
            Else
                Me.PrecoAnt_hpo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_PrecoPos_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.PrecoPos_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoPos_hpo, ColumnNames.PrecoPos_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PrecoPos_hpo)
            Else
                Me.PrecoPos_hpo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Dates pass through GetDateTimeAsString and SetDateTimeAsString, so the text format is
    ''' whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataAlt_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_hpo, ColumnNames.DataAlt_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_hpo)
            Else
                Me.DataAlt_hpo = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Origem_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.Origem_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_hpo, ColumnNames.Origem_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Origem_hpo)
            Else
                Me.Origem_hpo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns the empty-string rule means "" can never be stored through an s_ setter,
    ''' because it becomes null. To store an empty string, assign the typed DescrOrigem_hpo property
    ''' instead.
    ''' </summary>
    Public Overridable Property s_DescrOrigem_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.DescrOrigem_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrOrigem_hpo, ColumnNames.DescrOrigem_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DescrOrigem_hpo)
            Else
                Me.DescrOrigem_hpo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAlt_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_hpo, ColumnNames.UsrAlt_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_hpo)
            Else
                Me.UsrAlt_hpo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The short-typed column follows the same null-to-empty mapping. Text is converted with
    ''' SetShortAsString before the typed setter runs.
    ''' </summary>
    Public Overridable Property s_Empresa_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_hpo, ColumnNames.Empresa_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_hpo)
            Else
                Me.Empresa_hpo = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Obra_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_hpo, ColumnNames.Obra_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_hpo)
            Else
                Me.Obra_hpo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Integer CodOrc_hpo reuses the integer string helpers, exactly as s_Num_hpo does.
    ''' </summary>
    Public Overridable Property s_CodOrc_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.CodOrc_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodOrc_hpo, ColumnNames.CodOrc_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodOrc_hpo)
            Else
                Me.CodOrc_hpo = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_CodIns_hpo As String
        Get
            If Me.IsColumnNull(ColumnNames.CodIns_hpo) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_hpo, ColumnNames.CodIns_hpo))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodIns_hpo)
            Else
                Me.CodIns_hpo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Creates one WhereClause per entity on first read, and later reads return the same instance.
    ''' Its cached parameters therefore persist until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Creates one AggregateClause per entity on first read, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "SqlClauses"

    ''' <summary>
    ''' Builds a positional INSERT over every column except Num_hpo. The command then reads the new
    ''' identity back into the Num_hpo parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command


        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim criteria As New System.Text.StringBuilder
        Dim values As New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends the ten data columns first and Num_hpo last. The placeholders
        ' generated below rely on that order.
        Me.CreateParameters(cmd)

        ' Skips the key and emits "[Column]," together with "?," for each remaining parameter,
        ' stripping the "@" from the name. Ten columns give ten names and ten placeholders, each
        ' list ending in a comma that the Format call trims.
        For Each p As UAUADODB.Parameter In cmd.Parameters

            If p.Name <> Parameters.Num_hpo.Name Then
                criteria.Append("[")
                criteria.Append(p.Name.Replace("@", ""))
                criteria.Append("],")
                values.Append("?,")
            End If


        Next

        Dim specifyId As UAUADODB.Parameter = New UAUADODB.ParameterClass
        ' Num_hpo becomes an output parameter because the table assigns its value. The final
        ' placeholder receives it.
        cmd.Parameters.Item(Parameters.Num_hpo.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma of each list. For this table the text
        ' reads "INSERT INTO [HistoricoPrecoOrcamento] ([PrecoAnt_hpo],…,[CodIns_hpo]) VALUES
        ' (?,…,?) SELECT ? = SCOPE_IDENTITY()". ADO binds "?" markers by position, so the eleventh
        ' marker lines up with Num_hpo, the last parameter appended.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, criteria.ToString(0, criteria.Length - 1), values.ToString(0, values.Length - 1), "?")

        Return cmd


    End Function

    ''' <summary>
    ''' Uses the same eleven parameters in the same order as the insert. The statement text comes
    ''' from the base GetSQLUpdate, which is given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key is needed to delete a row, so Num_hpo is the sole parameter.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim whereSql As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_hpo)
        ' The declaration text built from the command's parameters comes first. The key predicate
        ' from GetWherePrimaryKey follows, so the WHERE clause refers to the declared parameter.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The append order is part of the insert's contract. The data columns come in table order and
    ''' Num_hpo must stay last, because the insert's final "?" binds to the last parameter.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.PrecoAnt_hpo)
        cmd.Parameters.Append(Parameters.PrecoPos_hpo)
        cmd.Parameters.Append(Parameters.DataAlt_hpo)
        cmd.Parameters.Append(Parameters.Origem_hpo)
        cmd.Parameters.Append(Parameters.DescrOrigem_hpo)
        cmd.Parameters.Append(Parameters.UsrAlt_hpo)
        cmd.Parameters.Append(Parameters.Empresa_hpo)
        cmd.Parameters.Append(Parameters.Obra_hpo)
        cmd.Parameters.Append(Parameters.CodOrc_hpo)
        cmd.Parameters.Append(Parameters.CodIns_hpo)
        cmd.Parameters.Append(Parameters.Num_hpo)

    End Sub

    ''' <summary>
    ''' The single-element array makes Num_hpo the only key column that the base uses when it builds
    ''' key predicates.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_hpo}
    End Function

    ''' <summary>
    ''' Names Num_hpo as the identity column. This matches the output parameter and the
    ''' SCOPE_IDENTITY read in GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_hpo
    End Function

    ''' <summary>
    ''' Positions the cursor on the row at zero-based Index by rewinding and then stepping forward.
    ''' Out-of-range indexes are clamped to the first or last row, never rejected.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' An Index at or beyond RowCount steps RowCount - 1 times. With RowCount 3 and Index
        ' 5 this is two steps. With an empty set it is zero steps after the rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero or a negative Index leaves the cursor on the first row after the rewind.
            Me.Rewind()
        Else
            Me.Rewind()
            ' The loop runs Index times. With RowCount 5 and Index 2, there are two MoveNext
            ' calls, ending on the third row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Each shared property calls the UAUADODBUtil factory on every read, with the column name
    ''' prefixed by "@". The command builders append these results, and the where, aggregate and
    ''' join conditions are also built from them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_hpo As UAUADODB.Parameter
            Get
                ' Int is passed with size 0. SmallInt, TinyInt and DateTime below do the same.
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Num_hpo, SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PrecoAnt_hpo As UAUADODB.Parameter
            Get
                ' The two price columns pass an ADO DataTypeEnum value plus 18 and 6, where the
                ' other columns pass a SqlDbType and one size. These calls therefore reach a
                ' different factory signature.
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.PrecoAnt_hpo, UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property PrecoPos_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.PrecoPos_hpo, UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DataAlt_hpo, SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Origem_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Origem_hpo, SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescrOrigem_hpo As UAUADODB.Parameter
            Get
                ' The VarChar sizes (500 here, 8, 5 and 10 below) are declared per column in this
                ' class. They need to stay in line with the table definition.
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DescrOrigem_hpo, SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.UsrAlt_hpo, SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Empresa_hpo, SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Obra_hpo, SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodOrc_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodOrc_hpo, SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodIns_hpo As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodIns_hpo, SqlDbType.VarChar, 10)
            End Get
        End Property

    End Class

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' A COM-visible twin of ColumnNames, exposing the same strings as instance properties. Callers
    ''' reach it through ColumnNamesCOM, because COM clients cannot read the Const fields.
    ''' </summary>
    <ComClass()>
    Public Class HistoricoPrecoOrcamentoColumnNames

        Public ReadOnly Property Num_hpo As String
            Get
                Return "Num_hpo"
            End Get
        End Property
        Public ReadOnly Property PrecoAnt_hpo As String
            Get
                Return "PrecoAnt_hpo"
            End Get
        End Property
        Public ReadOnly Property PrecoPos_hpo As String
            Get
                Return "PrecoPos_hpo"
            End Get
        End Property
        Public ReadOnly Property DataAlt_hpo As String
            Get
                Return "DataAlt_hpo"
            End Get
        End Property
        Public ReadOnly Property Origem_hpo As String
            Get
                Return "Origem_hpo"
            End Get
        End Property
        Public ReadOnly Property DescrOrigem_hpo As String
            Get
                Return "DescrOrigem_hpo"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_hpo As String
            Get
                Return "UsrAlt_hpo"
            End Get
        End Property
        Public ReadOnly Property Empresa_hpo As String
            Get
                Return "Empresa_hpo"
            End Get
        End Property
        Public ReadOnly Property Obra_hpo As String
            Get
                Return "Obra_hpo"
            End Get
        End Property
        Public ReadOnly Property CodOrc_hpo As String
            Get
                Return "CodOrc_hpo"
            End Get
        End Property
        Public ReadOnly Property CodIns_hpo As String
            Get
                Return "CodIns_hpo"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used by every .NET-side member of this class. They hold the same
    ''' strings as HistoricoPrecoOrcamentoColumnNames, so a rename has to be made in both classes.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames


        Public Const Num_hpo As String = "Num_hpo"
        Public Const PrecoAnt_hpo As String = "PrecoAnt_hpo"
        Public Const PrecoPos_hpo As String = "PrecoPos_hpo"
        Public Const DataAlt_hpo As String = "DataAlt_hpo"
        Public Const Origem_hpo As String = "Origem_hpo"
        Public Const DescrOrigem_hpo As String = "DescrOrigem_hpo"
        Public Const UsrAlt_hpo As String = "UsrAlt_hpo"
        Public Const Empresa_hpo As String = "Empresa_hpo"
        Public Const Obra_hpo As String = "Obra_hpo"
        Public Const CodOrc_hpo As String = "CodOrc_hpo"
        Public Const CodIns_hpo As String = "CodIns_hpo"


    End Class


#End Region

#Region "MyFields"
    ''' <summary>
    ''' Plain holders for the Field slots passed to GetField. This class sets none of them itself.
    ''' </summary>
    Private Class MyFields
        Public Property Num_hpo As UAUADODB.Field
        Public Property PrecoAnt_hpo As UAUADODB.Field
        Public Property PrecoPos_hpo As UAUADODB.Field
        Public Property DataAlt_hpo As UAUADODB.Field
        Public Property Origem_hpo As UAUADODB.Field
        Public Property DescrOrigem_hpo As UAUADODB.Field
        Public Property UsrAlt_hpo As UAUADODB.Field
        Public Property Empresa_hpo As UAUADODB.Field
        Public Property Obra_hpo As UAUADODB.Field
        Public Property CodOrc_hpo As UAUADODB.Field
        Public Property CodIns_hpo As UAUADODB.Field

    End Class
#End Region


#Region "WhereClause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query, with one parameter per column. Each named
    ''' property hands out a single cached parameter until WhereClauseReset, while TearOff adds a
    ''' fresh one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' Created once per clause, on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers a Num_hpo filter through TearOff and keeps it. Later reads
        ''' return that same parameter without registering another. The other column properties
        ''' follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_hpo As WhereParameter
            Get
                If _Num_hpo_W Is Nothing Then
                    _Num_hpo_W = TearOff.Num_hpo
                End If
                Return _Num_hpo_W
            End Get
        End Property
        Public ReadOnly Property PrecoAnt_hpo As WhereParameter
            Get
                If _PrecoAnt_hpo_W Is Nothing Then
                    _PrecoAnt_hpo_W = TearOff.PrecoAnt_hpo
                End If
                Return _PrecoAnt_hpo_W
            End Get
        End Property
        Public ReadOnly Property PrecoPos_hpo As WhereParameter
            Get
                If _PrecoPos_hpo_W Is Nothing Then
                    _PrecoPos_hpo_W = TearOff.PrecoPos_hpo
                End If
                Return _PrecoPos_hpo_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_hpo As WhereParameter
            Get
                If _DataAlt_hpo_W Is Nothing Then
                    _DataAlt_hpo_W = TearOff.DataAlt_hpo
                End If
                Return _DataAlt_hpo_W
            End Get
        End Property
        Public ReadOnly Property Origem_hpo As WhereParameter
            Get
                If _Origem_hpo_W Is Nothing Then
                    _Origem_hpo_W = TearOff.Origem_hpo
                End If
                Return _Origem_hpo_W
            End Get
        End Property
        Public ReadOnly Property DescrOrigem_hpo As WhereParameter
            Get
                If _DescrOrigem_hpo_W Is Nothing Then
                    _DescrOrigem_hpo_W = TearOff.DescrOrigem_hpo
                End If
                Return _DescrOrigem_hpo_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_hpo As WhereParameter
            Get
                If _UsrAlt_hpo_W Is Nothing Then
                    _UsrAlt_hpo_W = TearOff.UsrAlt_hpo
                End If
                Return _UsrAlt_hpo_W
            End Get
        End Property
        Public ReadOnly Property Empresa_hpo As WhereParameter
            Get
                If _Empresa_hpo_W Is Nothing Then
                    _Empresa_hpo_W = TearOff.Empresa_hpo
                End If
                Return _Empresa_hpo_W
            End Get
        End Property
        Public ReadOnly Property Obra_hpo As WhereParameter
            Get
                If _Obra_hpo_W Is Nothing Then
                    _Obra_hpo_W = TearOff.Obra_hpo
                End If
                Return _Obra_hpo_W
            End Get
        End Property
        Public ReadOnly Property CodOrc_hpo As WhereParameter
            Get
                If _CodOrc_hpo_W Is Nothing Then
                    _CodOrc_hpo_W = TearOff.CodOrc_hpo
                End If
                Return _CodOrc_hpo_W
            End Get
        End Property
        Public ReadOnly Property CodIns_hpo As WhereParameter
            Get
                If _CodIns_hpo_W Is Nothing Then
                    _CodIns_hpo_W = TearOff.CodIns_hpo
                End If
                Return _CodIns_hpo_W
            End Get
        End Property

        ''' <summary>
        ''' Drops every cached parameter and then flushes the where parameters held by the Query.
        ''' After this, the next column read registers a new filter from scratch.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_hpo_W = Nothing
            _PrecoAnt_hpo_W = Nothing
            _PrecoPos_hpo_W = Nothing
            _DataAlt_hpo_W = Nothing
            _Origem_hpo_W = Nothing
            _DescrOrigem_hpo_W = Nothing
            _UsrAlt_hpo_W = Nothing
            _Empresa_hpo_W = Nothing
            _Obra_hpo_W = Nothing
            _CodOrc_hpo_W = Nothing
            _CodIns_hpo_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Num_hpo_W As WhereParameter = Nothing
        Private _PrecoAnt_hpo_W As WhereParameter = Nothing
        Private _PrecoPos_hpo_W As WhereParameter = Nothing
        Private _DataAlt_hpo_W As WhereParameter = Nothing
        Private _Origem_hpo_W As WhereParameter = Nothing
        Private _DescrOrigem_hpo_W As WhereParameter = Nothing
        Private _UsrAlt_hpo_W As WhereParameter = Nothing
        Private _Empresa_hpo_W As WhereParameter = Nothing
        Private _Obra_hpo_W As WhereParameter = Nothing
        Private _CodOrc_hpo_W As WhereParameter = Nothing
        Private _CodIns_hpo_W As WhereParameter = Nothing

        Private _entity As BusinessEntity

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Unlike the cached properties, every read here creates a new WhereParameter and registers
        ''' it. Reading TearOff.Num_hpo twice adds two Num_hpo conditions, which lets one column be
        ''' filtered more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_hpo As WhereParameter
                Get
                    ' Each read uses Operand.Equal and registers under the entity's QuerySource
                    ' table name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hpo, Parameters.Num_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PrecoAnt_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoAnt_hpo, Parameters.PrecoAnt_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PrecoPos_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoPos_hpo, Parameters.PrecoPos_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAlt_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_hpo, Parameters.DataAlt_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Origem_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_hpo, Parameters.Origem_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DescrOrigem_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrOrigem_hpo, Parameters.DescrOrigem_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_hpo, Parameters.UsrAlt_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hpo, Parameters.Empresa_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_hpo, Parameters.Obra_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodOrc_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOrc_hpo, Parameters.CodOrc_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodIns_hpo As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_hpo, Parameters.CodIns_hpo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Private _clause As WhereClause
        End Class

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. The named properties cache one AggregateParameter
    ''' each until AggregateClauseReset, while TearOff adds a new one on each read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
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

        Public ReadOnly Property Num_hpo As AggregateParameter
            Get
                If _Num_hpo_W Is Nothing Then
                    _Num_hpo_W = TearOff.Num_hpo
                End If
                Return _Num_hpo_W
            End Get
        End Property
        Public ReadOnly Property PrecoAnt_hpo As AggregateParameter
            Get
                If _PrecoAnt_hpo_W Is Nothing Then
                    _PrecoAnt_hpo_W = TearOff.PrecoAnt_hpo
                End If
                Return _PrecoAnt_hpo_W
            End Get
        End Property
        Public ReadOnly Property PrecoPos_hpo As AggregateParameter
            Get
                If _PrecoPos_hpo_W Is Nothing Then
                    _PrecoPos_hpo_W = TearOff.PrecoPos_hpo
                End If
                Return _PrecoPos_hpo_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_hpo As AggregateParameter
            Get
                If _DataAlt_hpo_W Is Nothing Then
                    _DataAlt_hpo_W = TearOff.DataAlt_hpo
                End If
                Return _DataAlt_hpo_W
            End Get
        End Property
        Public ReadOnly Property Origem_hpo As AggregateParameter
            Get
                If _Origem_hpo_W Is Nothing Then
                    _Origem_hpo_W = TearOff.Origem_hpo
                End If
                Return _Origem_hpo_W
            End Get
        End Property
        Public ReadOnly Property DescrOrigem_hpo As AggregateParameter
            Get
                If _DescrOrigem_hpo_W Is Nothing Then
                    _DescrOrigem_hpo_W = TearOff.DescrOrigem_hpo
                End If
                Return _DescrOrigem_hpo_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_hpo As AggregateParameter
            Get
                If _UsrAlt_hpo_W Is Nothing Then
                    _UsrAlt_hpo_W = TearOff.UsrAlt_hpo
                End If
                Return _UsrAlt_hpo_W
            End Get
        End Property
        Public ReadOnly Property Empresa_hpo As AggregateParameter
            Get
                If _Empresa_hpo_W Is Nothing Then
                    _Empresa_hpo_W = TearOff.Empresa_hpo
                End If
                Return _Empresa_hpo_W
            End Get
        End Property
        Public ReadOnly Property Obra_hpo As AggregateParameter
            Get
                If _Obra_hpo_W Is Nothing Then
                    _Obra_hpo_W = TearOff.Obra_hpo
                End If
                Return _Obra_hpo_W
            End Get
        End Property
        Public ReadOnly Property CodOrc_hpo As AggregateParameter
            Get
                If _CodOrc_hpo_W Is Nothing Then
                    _CodOrc_hpo_W = TearOff.CodOrc_hpo
                End If
                Return _CodOrc_hpo_W
            End Get
        End Property
        Public ReadOnly Property CodIns_hpo As AggregateParameter
            Get
                If _CodIns_hpo_W Is Nothing Then
                    _CodIns_hpo_W = TearOff.CodIns_hpo
                End If
                Return _CodIns_hpo_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes the Query's aggregate parameters, so the next
        ''' column read registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_hpo_W = Nothing
            _PrecoAnt_hpo_W = Nothing
            _PrecoPos_hpo_W = Nothing
            _DataAlt_hpo_W = Nothing
            _Origem_hpo_W = Nothing
            _DescrOrigem_hpo_W = Nothing
            _UsrAlt_hpo_W = Nothing
            _Empresa_hpo_W = Nothing
            _Obra_hpo_W = Nothing
            _CodOrc_hpo_W = Nothing
            _CodIns_hpo_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_hpo_W As AggregateParameter = Nothing
        Private _PrecoAnt_hpo_W As AggregateParameter = Nothing
        Private _PrecoPos_hpo_W As AggregateParameter = Nothing
        Private _DataAlt_hpo_W As AggregateParameter = Nothing
        Private _Origem_hpo_W As AggregateParameter = Nothing
        Private _DescrOrigem_hpo_W As AggregateParameter = Nothing
        Private _UsrAlt_hpo_W As AggregateParameter = Nothing
        Private _Empresa_hpo_W As AggregateParameter = Nothing
        Private _Obra_hpo_W As AggregateParameter = Nothing
        Private _CodOrc_hpo_W As AggregateParameter = Nothing
        Private _CodIns_hpo_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read builds and registers a new AggregateParameter. Reading the same column twice
        ''' therefore yields two aggregates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_hpo, Parameters.Num_hpo)
                    ' AddAggregateParameter is given only the parameter, while the where version
                    ' also passes QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PrecoAnt_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoAnt_hpo, Parameters.PrecoAnt_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property PrecoPos_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoPos_hpo, Parameters.PrecoPos_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAlt_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_hpo, Parameters.DataAlt_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Origem_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_hpo, Parameters.Origem_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DescrOrigem_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrOrigem_hpo, Parameters.DescrOrigem_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_hpo, Parameters.UsrAlt_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Empresa_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hpo, Parameters.Empresa_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obra_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_hpo, Parameters.Obra_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodOrc_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOrc_hpo, Parameters.CodOrc_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodIns_hpo As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_hpo, Parameters.CodIns_hpo)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Private _clause As AggregateClause
        End Class

    End Class

#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and adds or looks up its join conditions by column. The conditions
    ''' live in the JoinParameter's dictionary, and this wrapper caches them in its own fields.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Both result-column methods forward directly to the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached fields together. If only one of them were cleared,
        ''' the cached properties would keep returning conditions that are no longer part of the
        ''' join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_hpo_J = Nothing
            Me._PrecoAnt_hpo_J = Nothing
            Me._PrecoPos_hpo_J = Nothing
            Me._DataAlt_hpo_J = Nothing
            Me._Origem_hpo_J = Nothing
            Me._DescrOrigem_hpo_J = Nothing
            Me._UsrAlt_hpo_J = Nothing
            Me._Empresa_hpo_J = Nothing
            Me._Obra_hpo_J = Nothing
            Me._CodOrc_hpo_J = Nothing
            Me._CodIns_hpo_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for ColumnParameter, creating it only if its name is not already
        ''' in the dictionary.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim name As String
            If FromJoinClause Is Nothing Then
                ' With FromJoinClause set, the name is qualified by that join's alias. For
                ' example, "@Obra_hpo" from a join aliased "H" becomes "[H].[Obra_hpo]". Without
                ' it, the name stays as the bare "Obra_hpo".
                name = ColumnParameter.Name.Replace("@", "")
            Else
                name = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            ' On a duplicate name the existing condition is returned, and the Operand passed in is
            ' ignored. A bare name is the same key the TearOff properties use, so
            ' AddJoinCondition(Nothing, Parameters.Obra_hpo) and TearOff.Obra_hpo return one
            ' shared condition.
            If Me._joinparameter.JoinConditions.ContainsKey(name) Then
                Return Me._joinparameter.JoinConditions(name)
            Else
                ' The condition is created with the given operand.
                Dim where As JoinCondition = New JoinCondition(name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
                Return where
            End If

        End Function


        ''' <summary>
        ''' The TearOff is given the JoinParameter itself rather than this wrapper, so its lookups
        ''' go straight to the shared dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the condition on the first read. TearOff already checks the dictionary, so the
        ''' cache only spares that lookup.
        ''' </summary>
        Public ReadOnly Property Num_hpo As JoinCondition
            Get
                If _Num_hpo_J Is Nothing Then
                    _Num_hpo_J = TearOff.Num_hpo
                End If
                Return _Num_hpo_J
            End Get
        End Property
        Public ReadOnly Property PrecoAnt_hpo As JoinCondition
            Get
                If _PrecoAnt_hpo_J Is Nothing Then
                    _PrecoAnt_hpo_J = TearOff.PrecoAnt_hpo
                End If
                Return _PrecoAnt_hpo_J
            End Get
        End Property
        Public ReadOnly Property PrecoPos_hpo As JoinCondition
            Get
                If _PrecoPos_hpo_J Is Nothing Then
                    _PrecoPos_hpo_J = TearOff.PrecoPos_hpo
                End If
                Return _PrecoPos_hpo_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_hpo As JoinCondition
            Get
                If _DataAlt_hpo_J Is Nothing Then
                    _DataAlt_hpo_J = TearOff.DataAlt_hpo
                End If
                Return _DataAlt_hpo_J
            End Get
        End Property
        Public ReadOnly Property Origem_hpo As JoinCondition
            Get
                If _Origem_hpo_J Is Nothing Then
                    _Origem_hpo_J = TearOff.Origem_hpo
                End If
                Return _Origem_hpo_J
            End Get
        End Property
        Public ReadOnly Property DescrOrigem_hpo As JoinCondition
            Get
                If _DescrOrigem_hpo_J Is Nothing Then
                    _DescrOrigem_hpo_J = TearOff.DescrOrigem_hpo
                End If
                Return _DescrOrigem_hpo_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_hpo As JoinCondition
            Get
                If _UsrAlt_hpo_J Is Nothing Then
                    _UsrAlt_hpo_J = TearOff.UsrAlt_hpo
                End If
                Return _UsrAlt_hpo_J
            End Get
        End Property
        Public ReadOnly Property Empresa_hpo As JoinCondition
            Get
                If _Empresa_hpo_J Is Nothing Then
                    _Empresa_hpo_J = TearOff.Empresa_hpo
                End If
                Return _Empresa_hpo_J
            End Get
        End Property
        Public ReadOnly Property Obra_hpo As JoinCondition
            Get
                If _Obra_hpo_J Is Nothing Then
                    _Obra_hpo_J = TearOff.Obra_hpo
                End If
                Return _Obra_hpo_J
            End Get
        End Property
        Public ReadOnly Property CodOrc_hpo As JoinCondition
            Get
                If _CodOrc_hpo_J Is Nothing Then
                    _CodOrc_hpo_J = TearOff.CodOrc_hpo
                End If
                Return _CodOrc_hpo_J
            End Get
        End Property
        Public ReadOnly Property CodIns_hpo As JoinCondition
            Get
                If _CodIns_hpo_J Is Nothing Then
                    _CodIns_hpo_J = TearOff.CodIns_hpo
                End If
                Return _CodIns_hpo_J
            End Get
        End Property

        Private _Num_hpo_J As JoinCondition = Nothing
        Private _PrecoAnt_hpo_J As JoinCondition = Nothing
        Private _PrecoPos_hpo_J As JoinCondition = Nothing
        Private _DataAlt_hpo_J As JoinCondition = Nothing
        Private _Origem_hpo_J As JoinCondition = Nothing
        Private _DescrOrigem_hpo_J As JoinCondition = Nothing
        Private _UsrAlt_hpo_J As JoinCondition = Nothing
        Private _Empresa_hpo_J As JoinCondition = Nothing
        Private _Obra_hpo_J As JoinCondition = Nothing
        Private _CodOrc_hpo_J As JoinCondition = Nothing
        Private _CodIns_hpo_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, repeated reads here do not add duplicates.
        ''' Each property checks the dictionary under the bare column name and creates a condition
        ''' only when that key is missing.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Num_hpo") Then
                        Return Me._clause.JoinConditions("Num_hpo")
                    Else
                        ' New conditions use Operand.Equal and carry the table name
                        ' "HistoricoPrecoOrcamento" as their last argument. AddJoinCondition
                        ' passes Nothing in that position.
                        Dim where As JoinCondition = New JoinCondition("Num_hpo", Parameters.Num_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property PrecoAnt_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PrecoAnt_hpo") Then
                        Return Me._clause.JoinConditions("PrecoAnt_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PrecoAnt_hpo", Parameters.PrecoAnt_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property PrecoPos_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("PrecoPos_hpo") Then
                        Return Me._clause.JoinConditions("PrecoPos_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("PrecoPos_hpo", Parameters.PrecoPos_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property DataAlt_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DataAlt_hpo") Then
                        Return Me._clause.JoinConditions("DataAlt_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataAlt_hpo", Parameters.DataAlt_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Origem_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Origem_hpo") Then
                        Return Me._clause.JoinConditions("Origem_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Origem_hpo", Parameters.Origem_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property DescrOrigem_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("DescrOrigem_hpo") Then
                        Return Me._clause.JoinConditions("DescrOrigem_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DescrOrigem_hpo", Parameters.DescrOrigem_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property UsrAlt_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("UsrAlt_hpo") Then
                        Return Me._clause.JoinConditions("UsrAlt_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrAlt_hpo", Parameters.UsrAlt_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Empresa_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Empresa_hpo") Then
                        Return Me._clause.JoinConditions("Empresa_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Empresa_hpo", Parameters.Empresa_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Obra_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("Obra_hpo") Then
                        Return Me._clause.JoinConditions("Obra_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Obra_hpo", Parameters.Obra_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property CodOrc_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodOrc_hpo") Then
                        Return Me._clause.JoinConditions("CodOrc_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodOrc_hpo", Parameters.CodOrc_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property CodIns_hpo As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey("CodIns_hpo") Then
                        Return Me._clause.JoinConditions("CodIns_hpo")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodIns_hpo", Parameters.CodIns_hpo, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoOrcamento")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' A ListJoinsParameter whose indexer wraps the stored JoinParameter for an alias in a
    ''' JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Sub New()
        End Sub

        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    ' A new JoinClause is built on each read, so its cached condition fields do
                    ' not survive between reads. The conditions themselves persist in the
                    ' JoinParameter's dictionary. An alias that is not present returns Nothing
                    ' rather than throwing.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Creates the proxy on first use and registers it with the Query once, so joins added through
    ''' it take part in the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (ReferenceEquals(Me._joins, Nothing)) Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get

    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' Wraps the not-null check and rethrows unchanged, so callers of AddNew, Insert and Alter see
    ''' the original ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoPrecoOrcamentoInfo As HistoricoPrecoOrcamentoInfo)
        Try

            ValidaDadosNotNull(objHistoricoPrecoOrcamentoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ValidaDELETE"
    Private Sub ValidaDELETE(ByVal Num_hpo As Int32)
        Try

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ValidaDadosNotNull"
    ''' <summary>
    ''' Collects the name of every failing field and then throws once. If UsrAlt_hpo and Obra_hpo
    ''' are both Nothing, the message argument is "UsrAlt_hpo,Obra_hpo,", comma included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoPrecoOrcamentoInfo As HistoricoPrecoOrcamentoInfo)
        Dim ValoresInvalidos As String = ""
        Try
            If objHistoricoPrecoOrcamentoInfo.DataAlt_hpo = "#12:00:00 AM#" Then
                ValoresInvalidos += "DataAlt_hpo,"
            End If
            ' Only Nothing is rejected, so an empty string passes this check for UsrAlt_hpo,
            ' Obra_hpo and CodIns_hpo.
            If objHistoricoPrecoOrcamentoInfo.UsrAlt_hpo Is Nothing Then
                ValoresInvalidos += "UsrAlt_hpo,"
            End If
            If objHistoricoPrecoOrcamentoInfo.Obra_hpo Is Nothing Then
                ValoresInvalidos += "Obra_hpo,"
            End If
            If objHistoricoPrecoOrcamentoInfo.CodIns_hpo Is Nothing Then
                ValoresInvalidos += "CodIns_hpo,"
            End If

            ' Only an empty list lets validation pass.
            If ValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", ValoresInvalidos)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Fills a row from the info after validating it. A row with the same key in the loaded set is
    ''' overwritten in place; otherwise a new row is added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoPrecoOrcamentoInfo As HistoricoPrecoOrcamentoInfo)
        Try

            ValidaDados(objHistoricoPrecoOrcamentoInfo)

            ' With rows loaded, FindByPrimaryKey moves the cursor. EOF means no match, so a new
            ' row is added. On a match, the found row becomes the one written below.
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objHistoricoPrecoOrcamentoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty set there is nothing to match, so a row is always added.
                MyBase.AddNew()
            End If

            ' Num_hpo is never assigned because the table supplies it as the identity. Every other
            ' column is copied from the info.
            Me.PrecoAnt_hpo = objHistoricoPrecoOrcamentoInfo.PrecoAnt_hpo
            Me.PrecoPos_hpo = objHistoricoPrecoOrcamentoInfo.PrecoPos_hpo
            Me.DataAlt_hpo = objHistoricoPrecoOrcamentoInfo.DataAlt_hpo
            Me.Origem_hpo = objHistoricoPrecoOrcamentoInfo.Origem_hpo
            ' The null state of DescrOrigem_hpo is carried across explicitly. A null in the info
            ' leaves the column null rather than storing a value.
            If objHistoricoPrecoOrcamentoInfo.IsColumnNull(objHistoricoPrecoOrcamentoInfo.ColumnNames().DescrOrigem_hpo) Then
                Me.SetColumnNull(objHistoricoPrecoOrcamentoInfo.ColumnNames().DescrOrigem_hpo)
            Else
                Me.DescrOrigem_hpo = objHistoricoPrecoOrcamentoInfo.DescrOrigem_hpo
            End If
            Me.UsrAlt_hpo = objHistoricoPrecoOrcamentoInfo.UsrAlt_hpo
            Me.Empresa_hpo = objHistoricoPrecoOrcamentoInfo.Empresa_hpo
            Me.Obra_hpo = objHistoricoPrecoOrcamentoInfo.Obra_hpo
            Me.CodOrc_hpo = objHistoricoPrecoOrcamentoInfo.CodOrc_hpo
            Me.CodIns_hpo = objHistoricoPrecoOrcamentoInfo.CodIns_hpo

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, passes it to the base insert, and returns the Num_hpo the info holds
    ''' once that insert has run.
    ''' </summary>
    Public Function Insert(ByVal objHistoricoPrecoOrcamentoInfo As HistoricoPrecoOrcamentoInfo) As Int32
        Try

            ValidaDados(objHistoricoPrecoOrcamentoInfo)

            MyBase.Insert(objHistoricoPrecoOrcamentoInfo)

            Return objHistoricoPrecoOrcamentoInfo.Num_hpo
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies the same validation as Insert before the base update. It does not touch the loaded
    ''' row set.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoPrecoOrcamentoInfo As HistoricoPrecoOrcamentoInfo)
        Try

            ValidaDados(objHistoricoPrecoOrcamentoInfo)

            MyBase.Alter(objHistoricoPrecoOrcamentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object with only the key set and delegates to the Info overload. Only Num_hpo
    ''' matters for a delete.
    ''' </summary>
    Public Sub Delete(ByVal Num_hpo As Int32)
        Try
            ValidaDELETE(Num_hpo)

            Dim objHistoricoPrecoOrcamentoInfo As HistoricoPrecoOrcamentoInfo = New HistoricoPrecoOrcamentoInfo()
            objHistoricoPrecoOrcamentoInfo.Num_hpo = Num_hpo


            Me.Delete(objHistoricoPrecoOrcamentoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objHistoricoPrecoOrcamentoInfo As HistoricoPrecoOrcamentoInfo)
        Dim objHistoricoPrecoOrcamento As HistoricoPrecoOrcamento = New HistoricoPrecoOrcamento()

        Try
            ValidaDELETE(objHistoricoPrecoOrcamentoInfo.Num_hpo)



            ' The database delete runs first. The loaded set is then brought in line with it.
            MyBase.Delete(objHistoricoPrecoOrcamentoInfo)

            If Not Me.RowCount = 0 Then
                ' FindByPrimaryKey moves the cursor, so the position and filter are saved first
                ' and restored afterwards. This returns the caller to the row it was on.
                Me.ArmazenarPosicaoEFiltro()

                Dim objHistoricoPrecoOrcamentoInfoFind As New HistoricoPrecoOrcamentoInfo
                objHistoricoPrecoOrcamentoInfoFind.Num_hpo = objHistoricoPrecoOrcamentoInfo.Num_hpo
                Me.FindByPrimaryKey(objHistoricoPrecoOrcamentoInfoFind)
                If Not Me.DefaultView.EOF Then
                    ' Removes the matching row from the loaded set and accepts only that change,
                    ' so it is not sent to the database a second time. If the row was not loaded,
                    ' the set is left as is.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row (BOF or
    ''' EOF), the info is returned with its default values.
    ''' </summary>
    Public Function GetInfoData() As HistoricoPrecoOrcamentoInfo
        Dim objHistoricoPrecoOrcamentoInfo As New HistoricoPrecoOrcamentoInfo

        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objHistoricoPrecoOrcamentoInfo
        End If

        ' Unlike AddNew, the copy includes Num_hpo, so the info identifies the row it came from.
        objHistoricoPrecoOrcamentoInfo.Num_hpo = Me.Num_hpo
        objHistoricoPrecoOrcamentoInfo.PrecoAnt_hpo = Me.PrecoAnt_hpo
        objHistoricoPrecoOrcamentoInfo.PrecoPos_hpo = Me.PrecoPos_hpo
        objHistoricoPrecoOrcamentoInfo.DataAlt_hpo = Me.DataAlt_hpo
        objHistoricoPrecoOrcamentoInfo.Origem_hpo = Me.Origem_hpo
        ' If DescrOrigem_hpo is null, the info's property is left untouched rather than being
        ' given a value.
        If Not Me.IsColumnNull(ColumnNames.DescrOrigem_hpo) Then
            objHistoricoPrecoOrcamentoInfo.DescrOrigem_hpo = Me.DescrOrigem_hpo
        End If
        objHistoricoPrecoOrcamentoInfo.UsrAlt_hpo = Me.UsrAlt_hpo
        objHistoricoPrecoOrcamentoInfo.Empresa_hpo = Me.Empresa_hpo
        objHistoricoPrecoOrcamentoInfo.Obra_hpo = Me.Obra_hpo
        objHistoricoPrecoOrcamentoInfo.CodOrc_hpo = Me.CodOrc_hpo
        objHistoricoPrecoOrcamentoInfo.CodIns_hpo = Me.CodIns_hpo


        Return objHistoricoPrecoOrcamentoInfo
    End Function

End Class
