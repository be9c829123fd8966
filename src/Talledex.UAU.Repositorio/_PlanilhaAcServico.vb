' Maps the rows of the PlanilhaAcServico table onto typed properties of an ADO-backed entity, and
' builds the insert, update and delete commands that write them back. Load methods fill the rows
' through the base class. The typed and string properties then read and write the current row, one
' column at a time. The info-object methods (AddNew, Insert, Alter, Delete, GetInfoData) move
' whole records in and out, and AddNew, Insert and Alter validate first. The Where, Aggregate and
' Joins builders are created lazily, once per entity, and they register their parameters in
' MyBase.Query. The nested Parameters class supplies the parameter definitions shared by the
' commands and those builders, and the order in CreateParameters fixes the positional binding of
' the insert text.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

''' <summary>
''' Abstract base for the table entity, so callers use a derived type. SqlClientEntity supplies the
''' row storage, the cursor (Rewind, MoveNext, DefaultView), the Query object and the GetX/SetX
''' helpers that every property here delegates to.
''' </summary>
Public MustInherit Class _PlanilhaAcServico
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot, together with the
    ''' column name, to MyBase.GetField and works on the Field that comes back.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource is the table name that every SQL string, where parameter and delete statement in
    ''' this class is built from, so it must be set before any load or command is produced.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PlanilhaAcServico"
    End Sub

    ''' <summary>
    ''' Plain pass-through to the base, which starts a new empty row. The overload that takes an
    ''' info object is separate and does a lookup first.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list, since the statement has no placeholders, and selects
    ''' every column of every row in the table.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the row matching the seven-part key. The arguments are added to the parameter
    ''' list in the table's column order rather than the signature's alphabetical order, and the key
    ''' condition itself comes from MyBase.GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_pas As Short, ByVal Item_pas As String, ByVal NumOrca_pas As Integer, ByVal Num_pas As Integer, ByVal Obra_pas As String, ByVal Periodo_pas As DateTime, ByVal Serv_pas As String) As Boolean
        Dim params As New ListDictionary()
        Dim whereSql As String = ""
        params.Add(Parameters.Empresa_pas, Empresa_pas)
        params.Add(Parameters.Obra_pas, Obra_pas)
        params.Add(Parameters.NumOrca_pas, NumOrca_pas)
        params.Add(Parameters.Serv_pas, Serv_pas)
        params.Add(Parameters.Item_pas, Item_pas)
        params.Add(Parameters.Periodo_pas, Periodo_pas)
        params.Add(Parameters.Num_pas, Num_pas)
        ' The statement text starts with whatever CriaDeclaracaoParametros produces for the seven
        ' parameters, and the SELECT is appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' At this point whereSql is still empty, so the text ends in "WHERE ". The key condition
        ' is read on the next line and appended in the final call, which gives declarations +
        ' "SELECT * FROM [PlanilhaAcServico] WHERE " + key condition.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & whereSql, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns a column-name object that is created on the first call and then reused, so repeated
    ''' calls from COM clients return the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanilhaAcServicoColumnNames
        ' A Static local in a non-Shared method belongs to each instance, so every entity keeps
        ' its own single column-name object.
        Static columnNamesObj As PlanilhaAcServicoColumnNames
        If columnNamesObj Is Nothing Then
            columnNamesObj = New PlanilhaAcServicoColumnNames()
        End If
        Return columnNamesObj
    End Function

#Region "Properties"

    ''' <summary>
    ''' Each typed property reads or writes the current row through GetField and a type-specific
    ''' helper. There is no null handling here; the s_ string properties below are the ones that map
    ''' a null to an empty string.
    ''' </summary>
    Public Overridable Property Empresa_pas() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pas, "Empresa_pas"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_pas, "Empresa_pas"), Value)
        End Set
    End Property

    Public Overridable Property Obra_pas() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_pas, "Obra_pas"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_pas, "Obra_pas"), Value)
        End Set
    End Property

    Public Overridable Property NumOrca_pas() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_pas, "NumOrca_pas"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumOrca_pas, "NumOrca_pas"), Value)
        End Set
    End Property

    Public Overridable Property Serv_pas() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Serv_pas, "Serv_pas"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Serv_pas, "Serv_pas"), Value)
        End Set
    End Property

    Public Overridable Property Item_pas() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_pas, "Item_pas"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Item_pas, "Item_pas"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Periodo_pas is one of the seven key columns, so changing it on a loaded row changes which
    ''' record the key-based commands address.
    ''' </summary>
    Public Overridable Property Periodo_pas() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Periodo_pas, "Periodo_pas"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Periodo_pas, "Periodo_pas"), Value)
        End Set
    End Property

    Public Overridable Property Num_pas() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_pas, "Num_pas"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_pas, "Num_pas"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Qtde_pas is read and written as Double. Its parameter is the only one declared with an ADO
    ''' data type rather than a SqlDbType.
    ''' </summary>
    Public Overridable Property Qtde_pas() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_pas, "Qtde_pas"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_pas, "Qtde_pas"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_pas() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pas, "DataCad_pas"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pas, "DataCad_pas"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_pas() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pas, "UsrCad_pas"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_pas, "UsrCad_pas"), Value)
        End Set
    End Property

    Public Overridable Property Sequencia_pas() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Sequencia_pas, "Sequencia_pas"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Sequencia_pas, "Sequencia_pas"), Value)
        End Set
    End Property

    Public Overridable Property CodExternoInteg_pas() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodExternoInteg_pas, "CodExternoInteg_pas"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodExternoInteg_pas, "CodExternoInteg_pas"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of the OrigemOrc_pas column. Together with Sequencia_pas and
    ''' CodExternoInteg_pas, it is one of the three columns that AddNew and GetInfoData treat as
    ''' nullable.
    ''' </summary>
    Public Overridable Property OrigemOrc_pas() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.OrigemOrc_pas, "OrigemOrc_pas"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.OrigemOrc_pas, "OrigemOrc_pas"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String bridge over Empresa_pas. A null column reads as an empty string, and assigning an
    ''' empty string stores a null. Any other text is converted by SetShortAsString and written
    ''' through the typed property. For example, "12" stores 12 and "" clears the column.
    ''' </summary>
    Public Overridable Property s_Empresa_pas() As String
        Get
            ' The null test comes first because the typed getter has no null branch of its own.
            If MyBase.IsColumnNull("Empresa_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pas, "Empresa_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string is never parsed. It always becomes a database null, so this property
            ' can never store the number zero from empty input.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_pas")
            Else
                ' Conversion failures come from SetShortAsString and propagate to the caller, and
                ' nothing is written in that case.
                Empresa_pas = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the empty string and null collapse into one value: writing "" stores null,
    ''' and reading null returns "". An empty non-null Obra_pas cannot be told apart or stored
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_Obra_pas() As String
        Get
            If MyBase.IsColumnNull("Obra_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pas, "Obra_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_pas")
            Else
                Obra_pas = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping as s_Empresa_pas, with the text converted by the Integer
    ''' helpers. For example, "250" sets NumOrca_pas to 250.
    ''' </summary>
    Public Overridable Property s_NumOrca_pas() As String
        Get
            If MyBase.IsColumnNull("NumOrca_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_pas, "NumOrca_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumOrca_pas")
            Else
                NumOrca_pas = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_pas() As String
        Get
            If MyBase.IsColumnNull("Serv_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_pas, "Serv_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Serv_pas")
            Else
                Serv_pas = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_pas() As String
        Get
            If MyBase.IsColumnNull("Item_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_pas, "Item_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Item_pas")
            Else
                Item_pas = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date arrives and leaves as text through the DateTime helpers, so the format accepted on
    ''' set and produced on get is whatever those helpers use.
    ''' </summary>
    Public Overridable Property s_Periodo_pas() As String
        Get
            If MyBase.IsColumnNull("Periodo_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Periodo_pas, "Periodo_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Periodo_pas")
            Else
                Periodo_pas = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_pas() As String
        Get
            If MyBase.IsColumnNull("Num_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pas, "Num_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_pas")
            Else
                Num_pas = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted by SetDoubleAsString, and GetDoubleAsString formats the stored value. An
    ''' empty string clears Qtde_pas to null rather than setting 0.
    ''' </summary>
    Public Overridable Property s_Qtde_pas() As String
        Get
            If MyBase.IsColumnNull("Qtde_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_pas, "Qtde_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Qtde_pas")
            Else
                Qtde_pas = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_pas() As String
        Get
            If MyBase.IsColumnNull("DataCad_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pas, "DataCad_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_pas")
            Else
                DataCad_pas = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pas() As String
        Get
            If MyBase.IsColumnNull("UsrCad_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pas, "UsrCad_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_pas")
            Else
                UsrCad_pas = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sequencia_pas is one of the three columns that AddNew(info) and GetInfoData copy only when
    ''' they are not null, so a null set here survives a round trip through an info object.
    ''' </summary>
    Public Overridable Property s_Sequencia_pas() As String
        Get
            If MyBase.IsColumnNull("Sequencia_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Sequencia_pas, "Sequencia_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Sequencia_pas")
            Else
                Sequencia_pas = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodExternoInteg_pas() As String
        Get
            If MyBase.IsColumnNull("CodExternoInteg_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodExternoInteg_pas, "CodExternoInteg_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodExternoInteg_pas")
            Else
                CodExternoInteg_pas = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean bridge: GetBooleanAsString produces the text and SetBooleanAsString parses it, and
    ''' an empty string stores null rather than False.
    ''' </summary>
    Public Overridable Property s_OrigemOrc_pas() As String
        Get
            If MyBase.IsColumnNull("OrigemOrc_pas") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.OrigemOrc_pas, "OrigemOrc_pas"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("OrigemOrc_pas")
            Else
                OrigemOrc_pas = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access to Where and then kept for the life of the entity, so the where
    ''' parameters it caches stay tied to this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Each entity has a single WhereClause. Its column properties add their condition to
    ''' MyBase.Query the first time they are read.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first access to Aggregate and kept for the entity's life, in the same way as the
    ''' where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Each entity has a single AggregateClause, whose column properties register aggregate
    ''' parameters in MyBase.Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Commands"

    ''' <summary>
    ''' Builds a positional INSERT naming all thirteen columns. Column names come from the parameter
    ''' names with "@" removed, and each one is paired with a "?" placeholder, so the command values
    ''' bind purely by parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim fieldList As New StringBuilder()
        Dim valueList As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends the parameters in a fixed order, and that order decides both
        ' the column list and which placeholder each value fills.
        CreateParameters(cmd)
        ' For the thirteen parameters, this gives "[Empresa_pas],[Obra_pas],…,[OrigemOrc_pas],"
        ' and thirteen "?," entries, and each list ends with a trailing comma.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            fieldList.Append("[")
            fieldList.Append(param.Name.Replace("@", ""))
            fieldList.Append("],")
            valueList.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. For example, "?,?,"
        ' becomes "?,?". CreateParameters always adds thirteen parameters, so neither list is
        ' empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldList.ToString(0, fieldList.Length - 1), valueList.ToString(0, valueList.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same thirteen parameters as the insert and lets MyBase.GetSQLUpdate build the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The text is built after CreateParameters because GetSQLUpdate reads the parameter
        ' collection it is given.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the seven key parameters are attached, so the delete addresses a row by its key alone.
    ''' The non-key values play no part in which row is removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appended in the table's column order, the same order LoadByPrimaryKey uses for its
        ' parameter list.
        cmd.Parameters.Append(Parameters.Empresa_pas)
        cmd.Parameters.Append(Parameters.Obra_pas)
        cmd.Parameters.Append(Parameters.NumOrca_pas)
        cmd.Parameters.Append(Parameters.Serv_pas)
        cmd.Parameters.Append(Parameters.Item_pas)
        cmd.Parameters.Append(Parameters.Periodo_pas)
        cmd.Parameters.Append(Parameters.Num_pas)
        ' The command text starts with what CriaDeclaracaoParametros produces for the attached
        ' parameters, and the DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key condition is produced by the base class from the entity's primary key
        ' definition.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order for insert and update: the seven key columns first, then the six
    ''' data columns. Adding or reordering a column here changes the insert's column list and
    ''' placeholder binding together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_pas)
        cmd.Parameters.Append(Parameters.Obra_pas)
        cmd.Parameters.Append(Parameters.NumOrca_pas)
        cmd.Parameters.Append(Parameters.Serv_pas)
        cmd.Parameters.Append(Parameters.Item_pas)
        cmd.Parameters.Append(Parameters.Periodo_pas)
        cmd.Parameters.Append(Parameters.Num_pas)
        cmd.Parameters.Append(Parameters.Qtde_pas)
        cmd.Parameters.Append(Parameters.DataCad_pas)
        cmd.Parameters.Append(Parameters.UsrCad_pas)
        cmd.Parameters.Append(Parameters.Sequencia_pas)
        cmd.Parameters.Append(Parameters.CodExternoInteg_pas)
        cmd.Parameters.Append(Parameters.OrigemOrc_pas)
    End Sub

    ''' <summary>
    ''' The same seven key columns that make up the signatures of LoadByPrimaryKey and Delete,
    ''' listed here alphabetically.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_pas", "Item_pas", "NumOrca_pas", "Num_pas", "Obra_pas", "Periodo_pas", "Serv_pas"}
    End Function

#End Region

    ''' <summary>
    ''' Positions the cursor by stepping forward from the first row, and an out-of-range index is
    ''' clamped rather than rejected. With RowCount 5, Index 2 makes two moves and lands on the
    ''' third row. Index 0 or -3 stays on the first row. Index 5 or more makes four moves, to the
    ''' last row. Every call starts again from the first row, so the cost grows with the index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With no rows, RowCount is 0, so any Index of 0 or more takes this branch: Rewind runs
        ' and the loop from 0 to -2 makes no moves.
        If Index >= MyBase.RowCount Then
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

#Region "Joins"
    ''' <summary>
    ''' Created on first access to Joins and registered with the Query once. Later reads return the
    ''' same proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The first read creates the proxy and hands it to MyBase.Query.SetJoins, so joins added
    ''' through it become part of this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only on the read that creates the proxy. Replacing _joins
                ' elsewhere would leave the Query holding the old list.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "AddNew"   
    ''' <summary>
    ''' Runs the required-field checks before any write. The Catch rethrows the same exception
    ''' unchanged, so callers see the original error and stack.
    ''' </summary>
    Private Sub ValidaDados(objPlanilhaAcServicoInfo As PlanilhaAcServicoInfo)
        Try
            ValidaDadosNotNull(objPlanilhaAcServicoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"   
    Private Sub ValidaDELETE(Empresa_pas As Short, Item_pas As String, NumOrca_pas As Integer, Num_pas As Integer, Obra_pas As String, Periodo_pas As Date, Serv_pas As String)
    End Sub
#End Region

#Region "ValidaDadosNotNull"   
    ''' <summary>
    ''' Collects every missing required field into one comma-terminated list and throws once. For
    ''' example, if Obra_pas and UsrCad_pas are both Nothing, the list is "Obra_pas,UsrCad_pas,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objPlanilhaAcServicoInfo As PlanilhaAcServicoInfo)
        Dim paramValores As String = ""
        Try
            ' Obra_pas, Serv_pas, Item_pas and UsrCad_pas fail only when they are Nothing. An
            ' empty string passes this check.
            If objPlanilhaAcServicoInfo.Obra_pas Is Nothing Then
                paramValores = paramValores & "Obra_pas,"
            End If
            If objPlanilhaAcServicoInfo.Serv_pas Is Nothing Then
                paramValores = paramValores & "Serv_pas,"
            End If
            If objPlanilhaAcServicoInfo.Item_pas Is Nothing Then
                paramValores = paramValores & "Item_pas,"
            End If
            If objPlanilhaAcServicoInfo.Periodo_pas = "#12:00:00 AM#" Then
                paramValores = paramValores & "Periodo_pas,"
            End If
            If objPlanilhaAcServicoInfo.DataCad_pas = "#12:00:00 AM#" Then
                paramValores = paramValores & "DataCad_pas,"
            End If
            If objPlanilhaAcServicoInfo.UsrCad_pas Is Nothing Then
                paramValores = paramValores & "UsrCad_pas,"
            End If
            ' The exception is raised only when at least one name was collected, and the list
            ' becomes its second constructor argument, trailing comma included.
            If paramValores <> "" Then
                Throw New ExceptionValoresInvalidos("", paramValores)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew(objPlanilhaAcServicoInfo)"
    ''' <summary>
    ''' Copies an info object into the loaded rows as an in-memory upsert. If a row with the same
    ''' key is already loaded, it is overwritten; otherwise a new row is started. Validation runs
    ''' first, so an invalid info leaves the rows untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanilhaAcServicoInfo As PlanilhaAcServicoInfo)
        Try
            ' ValidaDados throws before the lookup or AddNew, so no partial row is ever started
            ' for invalid input.
            ValidaDados(objPlanilhaAcServicoInfo)
            ' verifica se o dataview é nulo para dar um AddNew no fim da função
            If MyBase.RowCount <> 0 Then
                ' executa uma procura e verifica se o registro existe
                MyBase.FindByPrimaryKey(objPlanilhaAcServicoInfo)
                ' If FindByPrimaryKey leaves the view at EOF, no loaded row has this key and a new
                ' one is started. Otherwise the row the search stopped on becomes the target of
                ' the assignments below.
                If Me.DefaultView.EOF Then
                    ' se nao existir, entao executa um addnew e vai atribuir os valores.
                    MyBase.AddNew()
                End If
            Else
                ' o objeto nao possui registros, entao executa um addnew para inserir o novo registro
                MyBase.AddNew()
            End If

            ' Every non-nullable column is assigned, key columns included, so on an existing row
            ' the key values are written back unchanged.
            Empresa_pas = objPlanilhaAcServicoInfo.Empresa_pas
            Obra_pas = objPlanilhaAcServicoInfo.Obra_pas
            NumOrca_pas = objPlanilhaAcServicoInfo.NumOrca_pas
            Serv_pas = objPlanilhaAcServicoInfo.Serv_pas
            Item_pas = objPlanilhaAcServicoInfo.Item_pas
            Periodo_pas = objPlanilhaAcServicoInfo.Periodo_pas
            Num_pas = objPlanilhaAcServicoInfo.Num_pas
            Qtde_pas = objPlanilhaAcServicoInfo.Qtde_pas
            DataCad_pas = objPlanilhaAcServicoInfo.DataCad_pas
            UsrCad_pas = objPlanilhaAcServicoInfo.UsrCad_pas
            ' For the three nullable columns, a null in the info is copied as a database null.
            ' GetInfoData skips these same three columns when they are null, so the nulls carry
            ' over in both directions.
            If objPlanilhaAcServicoInfo.IsColumnNull(objPlanilhaAcServicoInfo.ColumnNames().Sequencia_pas) Then
                MyBase.SetColumnNull(objPlanilhaAcServicoInfo.ColumnNames().Sequencia_pas)
            Else
                Sequencia_pas = objPlanilhaAcServicoInfo.Sequencia_pas
            End If
            If objPlanilhaAcServicoInfo.IsColumnNull(objPlanilhaAcServicoInfo.ColumnNames().CodExternoInteg_pas) Then
                MyBase.SetColumnNull(objPlanilhaAcServicoInfo.ColumnNames().CodExternoInteg_pas)
            Else
                CodExternoInteg_pas = objPlanilhaAcServicoInfo.CodExternoInteg_pas
            End If
            If objPlanilhaAcServicoInfo.IsColumnNull(objPlanilhaAcServicoInfo.ColumnNames().OrigemOrc_pas) Then
                MyBase.SetColumnNull(objPlanilhaAcServicoInfo.ColumnNames().OrigemOrc_pas)
            Else
                OrigemOrc_pas = objPlanilhaAcServicoInfo.OrigemOrc_pas
            End If
        Catch Exception As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert(objPlanilhaAcServicoInfo)" 
    ''' <summary>
    ''' Validates the info, then hands it to the base insert. If validation throws, the base is
    ''' never called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPlanilhaAcServicoInfo As PlanilhaAcServicoInfo)
        Try
            ValidaDados(objPlanilhaAcServicoInfo)
            ' The validated info object goes to MyBase.Insert, and any failure there propagates
            ' unchanged through the rethrowing Catch.
            MyBase.Insert(objPlanilhaAcServicoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter(objPlanilhaAcServicoInfo)" 
    ''' <summary>
    ''' Validates the info, then hands it to the base update. A validation failure stops the call
    ''' before MyBase.Alter runs.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPlanilhaAcServicoInfo As PlanilhaAcServicoInfo)
        Try
            ValidaDados(objPlanilhaAcServicoInfo)
            MyBase.Alter(objPlanilhaAcServicoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete(objPlanilhaAcServicoInfo)"   
    ''' <summary>
    ''' Overload taking the seven key values directly. It packs them into an info object and
    ''' delegates to the info-based Delete, which does the actual work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_pas As Short, ByVal Item_pas As String, ByVal NumOrca_pas As Integer, ByVal Num_pas As Integer, ByVal Obra_pas As String, ByVal Periodo_pas As Date, ByVal Serv_pas As String)
        Try
            ValidaDELETE(Empresa_pas, Item_pas, NumOrca_pas, Num_pas, Obra_pas, Periodo_pas, Serv_pas)
            ' Only the seven key fields are set on this info. The delete path below reads nothing
            ' else from it.
            Dim objInfo As New PlanilhaAcServicoInfo
            objInfo.Empresa_pas = Empresa_pas
            objInfo.Obra_pas = Obra_pas
            objInfo.NumOrca_pas = NumOrca_pas
            objInfo.Serv_pas = Serv_pas
            objInfo.Item_pas = Item_pas
            objInfo.Periodo_pas = Periodo_pas
            objInfo.Num_pas = Num_pas
            ' Me.Delete resolves to the info overload below, so both entry points share one delete
            ' path.
            Me.Delete(objInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record through MyBase.Delete. Then, if rows are loaded, it also removes the
    ''' matching loaded row so the local set no longer shows it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPlanilhaAcServicoInfo As PlanilhaAcServicoInfo)
        Dim obj As New PlanilhaAcServico
        Try
            ValidaDELETE(objPlanilhaAcServicoInfo.Empresa_pas, objPlanilhaAcServicoInfo.Item_pas, objPlanilhaAcServicoInfo.NumOrca_pas, objPlanilhaAcServicoInfo.Num_pas, objPlanilhaAcServicoInfo.Obra_pas, objPlanilhaAcServicoInfo.Periodo_pas, objPlanilhaAcServicoInfo.Serv_pas)
            ' The base delete runs first. If it throws, the loaded rows are left as they were.
            MyBase.Delete(objPlanilhaAcServicoInfo)

            ' With no loaded rows there is nothing local to remove, so the search and cursor
            ' handling are skipped.
            If MyBase.RowCount <> 0 Then
                ' Saves the current position and filter, because the key search below moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New PlanilhaAcServicoInfo
                objInfo.Empresa_pas = objPlanilhaAcServicoInfo.Empresa_pas
                objInfo.Obra_pas = objPlanilhaAcServicoInfo.Obra_pas
                objInfo.NumOrca_pas = objPlanilhaAcServicoInfo.NumOrca_pas
                objInfo.Serv_pas = objPlanilhaAcServicoInfo.Serv_pas
                objInfo.Item_pas = objPlanilhaAcServicoInfo.Item_pas
                objInfo.Periodo_pas = objPlanilhaAcServicoInfo.Periodo_pas
                objInfo.Num_pas = objPlanilhaAcServicoInfo.Num_pas
                ' A fresh info holding only the key is used for the search, as in AddNew(info).
                MyBase.FindByPrimaryKey(objInfo)
                ' A loaded row is removed only when the search found one. If the key is not among
                ' the loaded rows, only the base delete has taken effect.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved before the search, so a caller iterating
                ' the rows is returned to where it was.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData()"
    ''' <summary>
    ''' Copies the current row into a new info object. The copy is skipped when the view is at BOF
    ''' or EOF, so that there is no current row, and then an info with every field unset is
    ''' returned.
    ''' </summary>
    Public Function GetInfoData() As PlanilhaAcServicoInfo
        Dim objPlanilhaAcServicoInfo As New PlanilhaAcServicoInfo
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objPlanilhaAcServicoInfo.Empresa_pas = Empresa_pas
            objPlanilhaAcServicoInfo.Obra_pas = Obra_pas
            objPlanilhaAcServicoInfo.NumOrca_pas = NumOrca_pas
            objPlanilhaAcServicoInfo.Serv_pas = Serv_pas
            objPlanilhaAcServicoInfo.Item_pas = Item_pas
            objPlanilhaAcServicoInfo.Periodo_pas = Periodo_pas
            objPlanilhaAcServicoInfo.Num_pas = Num_pas
            objPlanilhaAcServicoInfo.Qtde_pas = Qtde_pas
            objPlanilhaAcServicoInfo.DataCad_pas = DataCad_pas
            objPlanilhaAcServicoInfo.UsrCad_pas = UsrCad_pas
            ' For the three nullable columns, a null leaves the info field unset.
            If Not IsColumnNull("Sequencia_pas") Then
                objPlanilhaAcServicoInfo.Sequencia_pas = Sequencia_pas
            End If
            If Not IsColumnNull("CodExternoInteg_pas") Then
                objPlanilhaAcServicoInfo.CodExternoInteg_pas = CodExternoInteg_pas
            End If
            If Not IsColumnNull("OrigemOrc_pas") Then
                objPlanilhaAcServicoInfo.OrigemOrc_pas = OrigemOrc_pas
            End If
        End If
        Return objPlanilhaAcServicoInfo
    End Function
#End Region

#Region "Parameters"

    ''' <summary>
    ''' Factory for the ADO parameter definition of each column, named "@" plus the column name.
    ''' Each property calls CriaADODBAParameter on every read and returns that call's result. The
    ''' insert code relies on the "@" prefix when it strips it to get column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_pas() As UAUADODB.Parameter
            Get
                ' Fixed-width types such as SmallInt, Int, DateTime and Bit pass a size of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pas", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_pas() As UAUADODB.Parameter
            Get
                ' VarChar parameters carry the column's length as their size: 5 for Obra_pas, 10
                ' for Serv_pas, 50 for Item_pas, 8 for UsrCad_pas, and 20 for Sequencia_pas and
                ' CodExternoInteg_pas.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_pas", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumOrca_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_pas", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_pas", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Item_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_pas", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Periodo_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Periodo_pas", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pas", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_pas() As UAUADODB.Parameter
            Get
                ' The only parameter built from an ADO DataTypeEnum rather than a SqlDbType, and
                ' the only one given two extra numeric arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_pas", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pas", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pas", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Sequencia_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_pas", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CodExternoInteg_pas() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodExternoInteg_pas", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property OrigemOrc_pas() As UAUADODB.Parameter
            Get
                ' Bit backs the Boolean OrigemOrc_pas column.
                Return UAUADODBUtil.CriaADODBAParameter("@OrigemOrc_pas", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "PlanilhaAcServicoColumnNames"
    ''' <summary>
    ''' Returns the same thirteen names as the ColumnNames constants, as instance properties on a
    ''' class marked for COM exposure. ColumnNames itself is hidden from COM. ColumnNamesCOM hands
    ''' out an instance of this class.
    ''' </summary>
    <ComClass()>
    Public Class PlanilhaAcServicoColumnNames
        Public ReadOnly Property Empresa_pas() As String
            Get
                Return "Empresa_pas"
            End Get
        End Property

        Public ReadOnly Property Obra_pas() As String
            Get
                Return "Obra_pas"
            End Get
        End Property

        Public ReadOnly Property NumOrca_pas() As String
            Get
                Return "NumOrca_pas"
            End Get
        End Property

        Public ReadOnly Property Serv_pas() As String
            Get
                Return "Serv_pas"
            End Get
        End Property

        Public ReadOnly Property Item_pas() As String
            Get
                Return "Item_pas"
            End Get
        End Property

        Public ReadOnly Property Periodo_pas() As String
            Get
                Return "Periodo_pas"
            End Get
        End Property

        Public ReadOnly Property Num_pas() As String
            Get
                Return "Num_pas"
            End Get
        End Property

        Public ReadOnly Property Qtde_pas() As String
            Get
                Return "Qtde_pas"
            End Get
        End Property

        Public ReadOnly Property DataCad_pas() As String
            Get
                Return "DataCad_pas"
            End Get
        End Property

        Public ReadOnly Property UsrCad_pas() As String
            Get
                Return "UsrCad_pas"
            End Get
        End Property

        Public ReadOnly Property Sequencia_pas() As String
            Get
                Return "Sequencia_pas"
            End Get
        End Property

        Public ReadOnly Property CodExternoInteg_pas() As String
            Get
                Return "CodExternoInteg_pas"
            End Get
        End Property

        Public ReadOnly Property OrigemOrc_pas() As String
            Get
                Return "OrigemOrc_pas"
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time constants for the thirteen column names. The where, aggregate and join builders
    ''' all key their parameters with these names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_pas As String = "Empresa_pas"
        Public Const Obra_pas As String = "Obra_pas"
        Public Const NumOrca_pas As String = "NumOrca_pas"
        Public Const Serv_pas As String = "Serv_pas"
        Public Const Item_pas As String = "Item_pas"
        Public Const Periodo_pas As String = "Periodo_pas"
        Public Const Num_pas As String = "Num_pas"
        Public Const Qtde_pas As String = "Qtde_pas"
        Public Const DataCad_pas As String = "DataCad_pas"
        Public Const UsrCad_pas As String = "UsrCad_pas"
        Public Const Sequencia_pas As String = "Sequencia_pas"
        Public Const CodExternoInteg_pas As String = "CodExternoInteg_pas"
        Public Const OrigemOrc_pas As String = "OrigemOrc_pas"

    End Class
#End Region

    ''' <summary>
    ''' One Field slot per column, read by the typed properties when they call GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_pas As UAUADODB.Field
        Public Property Obra_pas As UAUADODB.Field
        Public Property NumOrca_pas As UAUADODB.Field
        Public Property Serv_pas As UAUADODB.Field
        Public Property Item_pas As UAUADODB.Field
        Public Property Periodo_pas As UAUADODB.Field
        Public Property Num_pas As UAUADODB.Field
        Public Property Qtde_pas As UAUADODB.Field
        Public Property DataCad_pas As UAUADODB.Field
        Public Property UsrCad_pas As UAUADODB.Field
        Public Property Sequencia_pas As UAUADODB.Field
        Public Property CodExternoInteg_pas As UAUADODB.Field
        Public Property OrigemOrc_pas As UAUADODB.Field
    End Class

#Region "Where Clause Implementation"

    ''' <summary>
    ''' Builds equality conditions on this table's columns for the entity's query. Reading a column
    ''' property here registers that column's condition once and then returns the same
    ''' WhereParameter on every later read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use of TearOff and kept, so every cached column property draws from the
        ''' same helper.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every read of a column property here creates a new equality WhereParameter and adds it
        ''' to the query. Reading Periodo_pas twice therefore adds two separate conditions on
        ''' Periodo_pas, which the cached properties of WhereClause cannot do.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pas() As WhereParameter
                Get
                    ' Pairs the column constant with a new parameter definition from Parameters,
                    ' and the operand starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pas, Parameters.Empresa_pas, WhereParameter.Operand.Equal)
                    ' The condition is added under the entity's QuerySource, so it applies to this
                    ' table's columns in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pas, Parameters.Obra_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_pas, Parameters.NumOrca_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_pas, Parameters.Serv_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_pas, Parameters.Item_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Periodo_pas, Parameters.Periodo_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pas, Parameters.Num_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_pas, Parameters.Qtde_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pas, Parameters.DataCad_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pas, Parameters.UsrCad_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_pas, Parameters.Sequencia_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodExternoInteg_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodExternoInteg_pas, Parameters.CodExternoInteg_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemOrc_pas() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemOrc_pas, Parameters.OrigemOrc_pas, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first parameter obtained from TearOff. Later reads return it without adding
        ''' another condition. WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Empresa_pas() As WhereParameter
            Get
                If _Empresa_pas_W Is Nothing Then
                    _Empresa_pas_W = TearOff.Empresa_pas
                End If
                Return _Empresa_pas_W
            End Get
        End Property

        Public ReadOnly Property Obra_pas() As WhereParameter
            Get
                If _Obra_pas_W Is Nothing Then
                    _Obra_pas_W = TearOff.Obra_pas
                End If
                Return _Obra_pas_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_pas() As WhereParameter
            Get
                If _NumOrca_pas_W Is Nothing Then
                    _NumOrca_pas_W = TearOff.NumOrca_pas
                End If
                Return _NumOrca_pas_W
            End Get
        End Property

        Public ReadOnly Property Serv_pas() As WhereParameter
            Get
                If _Serv_pas_W Is Nothing Then
                    _Serv_pas_W = TearOff.Serv_pas
                End If
                Return _Serv_pas_W
            End Get
        End Property

        Public ReadOnly Property Item_pas() As WhereParameter
            Get
                If _Item_pas_W Is Nothing Then
                    _Item_pas_W = TearOff.Item_pas
                End If
                Return _Item_pas_W
            End Get
        End Property

        Public ReadOnly Property Periodo_pas() As WhereParameter
            Get
                If _Periodo_pas_W Is Nothing Then
                    _Periodo_pas_W = TearOff.Periodo_pas
                End If
                Return _Periodo_pas_W
            End Get
        End Property

        Public ReadOnly Property Num_pas() As WhereParameter
            Get
                If _Num_pas_W Is Nothing Then
                    _Num_pas_W = TearOff.Num_pas
                End If
                Return _Num_pas_W
            End Get
        End Property

        Public ReadOnly Property Qtde_pas() As WhereParameter
            Get
                If _Qtde_pas_W Is Nothing Then
                    _Qtde_pas_W = TearOff.Qtde_pas
                End If
                Return _Qtde_pas_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pas() As WhereParameter
            Get
                If _DataCad_pas_W Is Nothing Then
                    _DataCad_pas_W = TearOff.DataCad_pas
                End If
                Return _DataCad_pas_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pas() As WhereParameter
            Get
                If _UsrCad_pas_W Is Nothing Then
                    _UsrCad_pas_W = TearOff.UsrCad_pas
                End If
                Return _UsrCad_pas_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_pas() As WhereParameter
            Get
                If _Sequencia_pas_W Is Nothing Then
                    _Sequencia_pas_W = TearOff.Sequencia_pas
                End If
                Return _Sequencia_pas_W
            End Get
        End Property

        Public ReadOnly Property CodExternoInteg_pas() As WhereParameter
            Get
                If _CodExternoInteg_pas_W Is Nothing Then
                    _CodExternoInteg_pas_W = TearOff.CodExternoInteg_pas
                End If
                Return _CodExternoInteg_pas_W
            End Get
        End Property

        Public ReadOnly Property OrigemOrc_pas() As WhereParameter
            Get
                If _OrigemOrc_pas_W Is Nothing Then
                    _OrigemOrc_pas_W = TearOff.OrigemOrc_pas
                End If
                Return _OrigemOrc_pas_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all thirteen cached parameters and flushes the query's where parameters. Both
        ''' steps are needed: flushing alone would leave the caches returning parameters the query
        ''' no longer holds, and clearing the caches alone would leave the old conditions in the
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_pas_W = Nothing
            _Obra_pas_W = Nothing
            _NumOrca_pas_W = Nothing
            _Serv_pas_W = Nothing
            _Item_pas_W = Nothing
            _Periodo_pas_W = Nothing
            _Num_pas_W = Nothing
            _Qtde_pas_W = Nothing
            _DataCad_pas_W = Nothing
            _UsrCad_pas_W = Nothing
            _Sequencia_pas_W = Nothing
            _CodExternoInteg_pas_W = Nothing
            _OrigemOrc_pas_W = Nothing
            ' Flushing happens after the caches are cleared, so the next column read creates and
            ' registers a fresh condition.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Empresa_pas_W As WhereParameter = Nothing
        Private _Obra_pas_W As WhereParameter = Nothing
        Private _NumOrca_pas_W As WhereParameter = Nothing
        Private _Serv_pas_W As WhereParameter = Nothing
        Private _Item_pas_W As WhereParameter = Nothing
        Private _Periodo_pas_W As WhereParameter = Nothing
        Private _Num_pas_W As WhereParameter = Nothing
        Private _Qtde_pas_W As WhereParameter = Nothing
        Private _DataCad_pas_W As WhereParameter = Nothing
        Private _UsrCad_pas_W As WhereParameter = Nothing
        Private _Sequencia_pas_W As WhereParameter = Nothing
        Private _CodExternoInteg_pas_W As WhereParameter = Nothing
        Private _OrigemOrc_pas_W As WhereParameter = Nothing
        ''' <summary>
        ''' The entity whose Query receives the parameters, set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause Implementation"

    ''' <summary>
    ''' Aggregate counterpart of WhereClause. Column properties register an AggregateParameter in
    ''' the entity's Query the first time they are read, and cache it until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each read creates a new AggregateParameter for the column and adds it to the query, so
        ''' two reads of one column give two aggregates on it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pas() As AggregateParameter
                Get
                    ' Unlike the where version, the aggregate is added without the QuerySource and
                    ' without an operand, using only the column name and its parameter definition.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pas, Parameters.Empresa_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pas, Parameters.Obra_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_pas, Parameters.NumOrca_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_pas, Parameters.Serv_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_pas, Parameters.Item_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Periodo_pas, Parameters.Periodo_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pas, Parameters.Num_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_pas, Parameters.Qtde_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pas, Parameters.DataCad_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pas, Parameters.UsrCad_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_pas, Parameters.Sequencia_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodExternoInteg_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodExternoInteg_pas, Parameters.CodExternoInteg_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemOrc_pas() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrigemOrc_pas, Parameters.OrigemOrc_pas)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where properties: only the first read adds an aggregate, and later reads
        ''' return that same parameter.
        ''' </summary>
        Public ReadOnly Property Empresa_pas() As AggregateParameter
            Get
                If _Empresa_pas_W Is Nothing Then
                    _Empresa_pas_W = TearOff.Empresa_pas
                End If
                Return _Empresa_pas_W
            End Get
        End Property

        Public ReadOnly Property Obra_pas() As AggregateParameter
            Get
                If _Obra_pas_W Is Nothing Then
                    _Obra_pas_W = TearOff.Obra_pas
                End If
                Return _Obra_pas_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_pas() As AggregateParameter
            Get
                If _NumOrca_pas_W Is Nothing Then
                    _NumOrca_pas_W = TearOff.NumOrca_pas
                End If
                Return _NumOrca_pas_W
            End Get
        End Property

        Public ReadOnly Property Serv_pas() As AggregateParameter
            Get
                If _Serv_pas_W Is Nothing Then
                    _Serv_pas_W = TearOff.Serv_pas
                End If
                Return _Serv_pas_W
            End Get
        End Property

        Public ReadOnly Property Item_pas() As AggregateParameter
            Get
                If _Item_pas_W Is Nothing Then
                    _Item_pas_W = TearOff.Item_pas
                End If
                Return _Item_pas_W
            End Get
        End Property

        Public ReadOnly Property Periodo_pas() As AggregateParameter
            Get
                If _Periodo_pas_W Is Nothing Then
                    _Periodo_pas_W = TearOff.Periodo_pas
                End If
                Return _Periodo_pas_W
            End Get
        End Property

        Public ReadOnly Property Num_pas() As AggregateParameter
            Get
                If _Num_pas_W Is Nothing Then
                    _Num_pas_W = TearOff.Num_pas
                End If
                Return _Num_pas_W
            End Get
        End Property

        Public ReadOnly Property Qtde_pas() As AggregateParameter
            Get
                If _Qtde_pas_W Is Nothing Then
                    _Qtde_pas_W = TearOff.Qtde_pas
                End If
                Return _Qtde_pas_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pas() As AggregateParameter
            Get
                If _DataCad_pas_W Is Nothing Then
                    _DataCad_pas_W = TearOff.DataCad_pas
                End If
                Return _DataCad_pas_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pas() As AggregateParameter
            Get
                If _UsrCad_pas_W Is Nothing Then
                    _UsrCad_pas_W = TearOff.UsrCad_pas
                End If
                Return _UsrCad_pas_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_pas() As AggregateParameter
            Get
                If _Sequencia_pas_W Is Nothing Then
                    _Sequencia_pas_W = TearOff.Sequencia_pas
                End If
                Return _Sequencia_pas_W
            End Get
        End Property

        Public ReadOnly Property CodExternoInteg_pas() As AggregateParameter
            Get
                If _CodExternoInteg_pas_W Is Nothing Then
                    _CodExternoInteg_pas_W = TearOff.CodExternoInteg_pas
                End If
                Return _CodExternoInteg_pas_W
            End Get
        End Property

        Public ReadOnly Property OrigemOrc_pas() As AggregateParameter
            Get
                If _OrigemOrc_pas_W Is Nothing Then
                    _OrigemOrc_pas_W = TearOff.OrigemOrc_pas
                End If
                Return _OrigemOrc_pas_W
            End Get
        End Property

        ''' <summary>
        ''' Resets both the cached parameters and the query's aggregate list, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_pas_W = Nothing
            _Obra_pas_W = Nothing
            _NumOrca_pas_W = Nothing
            _Serv_pas_W = Nothing
            _Item_pas_W = Nothing
            _Periodo_pas_W = Nothing
            _Num_pas_W = Nothing
            _Qtde_pas_W = Nothing
            _DataCad_pas_W = Nothing
            _UsrCad_pas_W = Nothing
            _Sequencia_pas_W = Nothing
            _CodExternoInteg_pas_W = Nothing
            _OrigemOrc_pas_W = Nothing
            ' The flush empties the aggregates held by the query, so the next column read starts a
            ' new set.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_pas_W As AggregateParameter = Nothing
        Private _Obra_pas_W As AggregateParameter = Nothing
        Private _NumOrca_pas_W As AggregateParameter = Nothing
        Private _Serv_pas_W As AggregateParameter = Nothing
        Private _Item_pas_W As AggregateParameter = Nothing
        Private _Periodo_pas_W As AggregateParameter = Nothing
        Private _Num_pas_W As AggregateParameter = Nothing
        Private _Qtde_pas_W As AggregateParameter = Nothing
        Private _DataCad_pas_W As AggregateParameter = Nothing
        Private _UsrCad_pas_W As AggregateParameter = Nothing
        Private _Sequencia_pas_W As AggregateParameter = Nothing
        Private _CodExternoInteg_pas_W As AggregateParameter = Nothing
        Private _OrigemOrc_pas_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
    End Class

#End Region

#Region "JoinClause Implementation"

    ''' <summary>
    ''' Wraps one JoinParameter, which is one joined table under an alias. It adds result columns
    ''' and join conditions to it, and exposes a cached JoinCondition per column of this table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The column name is passed straight through to the JoinParameter, which adds it to the
        ''' joined table's result columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's condition dictionary and the cached conditions together, so
        ''' the column properties do not go on returning conditions that were removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_pas_J = Nothing
            _Obra_pas_J = Nothing
            _NumOrca_pas_J = Nothing
            _Serv_pas_J = Nothing
            _Item_pas_J = Nothing
            _Periodo_pas_J = Nothing
            _Num_pas_J = Nothing
            _Qtde_pas_J = Nothing
            _DataCad_pas_J = Nothing
            _UsrCad_pas_J = Nothing
            _Sequencia_pas_J = Nothing
            _CodExternoInteg_pas_J = Nothing
            _OrigemOrc_pas_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim ColumnName As String

            ' With no source clause, the bare column name is used. Otherwise the name is qualified
            ' with the other join's alias in brackets.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Looking up the key first keeps a second call for the same column from adding a
            ' duplicate condition.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jc = _joinparameter.JoinConditions(ColumnName)
            Else
                jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function


        ''' <summary>
        ''' Returns the condition for each column of this table from the JoinParameter's dictionary,
        ''' and creates it there only when it is missing. Unlike the where tear-off, repeated reads
        ''' return the same condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The dictionary key is the bare column constant. Conditions that
                    ' AddJoinCondition stored under a bracketed alias name use different keys and
                    ' are never returned here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_pas)
                    Else
                        ' New conditions start as Equal and carry "PlanilhaAcServico" as their
                        ' last constructor argument.
                        where = New JoinCondition(ColumnNames.Empresa_pas, Parameters.Empresa_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Obra_pas)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_pas, Parameters.Obra_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumOrca_pas) Then
                        where = _clause.JoinConditions(ColumnNames.NumOrca_pas)
                    Else
                        where = New JoinCondition(ColumnNames.NumOrca_pas, Parameters.NumOrca_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Serv_pas)
                    Else
                        where = New JoinCondition(ColumnNames.Serv_pas, Parameters.Serv_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Item_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Item_pas)
                    Else
                        where = New JoinCondition(ColumnNames.Item_pas, Parameters.Item_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Periodo_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Periodo_pas)
                    Else
                        where = New JoinCondition(ColumnNames.Periodo_pas, Parameters.Periodo_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Num_pas)
                    Else
                        where = New JoinCondition(ColumnNames.Num_pas, Parameters.Num_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Qtde_pas)
                    Else
                        where = New JoinCondition(ColumnNames.Qtde_pas, Parameters.Qtde_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pas) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_pas)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_pas, Parameters.DataCad_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pas) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_pas)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_pas, Parameters.UsrCad_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_pas) Then
                        where = _clause.JoinConditions(ColumnNames.Sequencia_pas)
                    Else
                        where = New JoinCondition(ColumnNames.Sequencia_pas, Parameters.Sequencia_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodExternoInteg_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodExternoInteg_pas) Then
                        where = _clause.JoinConditions(ColumnNames.CodExternoInteg_pas)
                    Else
                        where = New JoinCondition(ColumnNames.CodExternoInteg_pas, Parameters.CodExternoInteg_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemOrc_pas() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.OrigemOrc_pas) Then
                        where = _clause.JoinConditions(ColumnNames.OrigemOrc_pas)
                    Else
                        where = New JoinCondition(ColumnNames.OrigemOrc_pas, Parameters.OrigemOrc_pas, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaAcServico")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose conditions dictionary this tear-off reads and fills.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Built from this clause's JoinParameter on first use and then kept for the life of this
        ''' JoinClause.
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
        ''' Caches the condition per JoinClause instance. JoinsProxy builds a new JoinClause on each
        ''' lookup, so this cache starts empty each time, but TearOff finds the stored condition in
        ''' the dictionary and the same one is returned.
        ''' </summary>
        Public ReadOnly Property Empresa_pas() As JoinCondition
            Get
                If _Empresa_pas_J Is Nothing Then
                    _Empresa_pas_J = TearOff.Empresa_pas
                End If
                Return _Empresa_pas_J
            End Get
        End Property

        Public ReadOnly Property Obra_pas() As JoinCondition
            Get
                If _Obra_pas_J Is Nothing Then
                    _Obra_pas_J = TearOff.Obra_pas
                End If
                Return _Obra_pas_J
            End Get
        End Property

        Public ReadOnly Property NumOrca_pas() As JoinCondition
            Get
                If _NumOrca_pas_J Is Nothing Then
                    _NumOrca_pas_J = TearOff.NumOrca_pas
                End If
                Return _NumOrca_pas_J
            End Get
        End Property

        Public ReadOnly Property Serv_pas() As JoinCondition
            Get
                If _Serv_pas_J Is Nothing Then
                    _Serv_pas_J = TearOff.Serv_pas
                End If
                Return _Serv_pas_J
            End Get
        End Property

        Public ReadOnly Property Item_pas() As JoinCondition
            Get
                If _Item_pas_J Is Nothing Then
                    _Item_pas_J = TearOff.Item_pas
                End If
                Return _Item_pas_J
            End Get
        End Property

        Public ReadOnly Property Periodo_pas() As JoinCondition
            Get
                If _Periodo_pas_J Is Nothing Then
                    _Periodo_pas_J = TearOff.Periodo_pas
                End If
                Return _Periodo_pas_J
            End Get
        End Property

        Public ReadOnly Property Num_pas() As JoinCondition
            Get
                If _Num_pas_J Is Nothing Then
                    _Num_pas_J = TearOff.Num_pas
                End If
                Return _Num_pas_J
            End Get
        End Property

        Public ReadOnly Property Qtde_pas() As JoinCondition
            Get
                If _Qtde_pas_J Is Nothing Then
                    _Qtde_pas_J = TearOff.Qtde_pas
                End If
                Return _Qtde_pas_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pas() As JoinCondition
            Get
                If _DataCad_pas_J Is Nothing Then
                    _DataCad_pas_J = TearOff.DataCad_pas
                End If
                Return _DataCad_pas_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pas() As JoinCondition
            Get
                If _UsrCad_pas_J Is Nothing Then
                    _UsrCad_pas_J = TearOff.UsrCad_pas
                End If
                Return _UsrCad_pas_J
            End Get
        End Property

        Public ReadOnly Property Sequencia_pas() As JoinCondition
            Get
                If _Sequencia_pas_J Is Nothing Then
                    _Sequencia_pas_J = TearOff.Sequencia_pas
                End If
                Return _Sequencia_pas_J
            End Get
        End Property

        Public ReadOnly Property CodExternoInteg_pas() As JoinCondition
            Get
                If _CodExternoInteg_pas_J Is Nothing Then
                    _CodExternoInteg_pas_J = TearOff.CodExternoInteg_pas
                End If
                Return _CodExternoInteg_pas_J
            End Get
        End Property

        Public ReadOnly Property OrigemOrc_pas() As JoinCondition
            Get
                If _OrigemOrc_pas_J Is Nothing Then
                    _OrigemOrc_pas_J = TearOff.OrigemOrc_pas
                End If
                Return _OrigemOrc_pas_J
            End Get
        End Property

        ''' <summary>
        ''' Per-instance caches for the thirteen column conditions, cleared by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_pas_J As JoinCondition = Nothing
        Private _Obra_pas_J As JoinCondition = Nothing
        Private _NumOrca_pas_J As JoinCondition = Nothing
        Private _Serv_pas_J As JoinCondition = Nothing
        Private _Item_pas_J As JoinCondition = Nothing
        Private _Periodo_pas_J As JoinCondition = Nothing
        Private _Num_pas_J As JoinCondition = Nothing
        Private _Qtde_pas_J As JoinCondition = Nothing
        Private _DataCad_pas_J As JoinCondition = Nothing
        Private _UsrCad_pas_J As JoinCondition = Nothing
        Private _Sequencia_pas_J As JoinCondition = Nothing
        Private _CodExternoInteg_pas_J As JoinCondition = Nothing
        Private _OrigemOrc_pas_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
    End Class

#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' The join list registered with the entity's Query through the Joins property. It adds an
    ''' alias-based indexer that returns a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list. For a known alias, each read wraps
        ''' the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' The wrapper is new each time, but it shares the underlying JoinParameter.
                    ' Conditions and result columns added through any wrapper for this alias
                    ' therefore end up in the same join.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
