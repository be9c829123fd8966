' Maps the AcompContratoVenda table onto a recordset entity from the ADO-style data layer. Typed
' and string properties read and write the current row, while the nested Parameters and
' ColumnNames classes supply the column definitions and names that every query builder here
' reuses. Loading goes through LoadFromSql, and the insert, update and delete commands are built
' from the same parameter list. The AddNew, Insert, Alter and Delete overloads that take an
' AcompContratoVendaInfo validate it first, then copy it or match it by its four key columns. The
' Where, Aggregate and Joins objects are created on first read and register their conditions with
' the shared Query.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Data
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Data.Common
Imports System.Collections.Specialized
Imports UAUADODB


''' <summary>
''' Being MustInherit, this class can only be created through a subclass. Each column is declared in
''' many parallel places: typed property, s_ property, the Where, Aggregate and Join accessors,
''' Parameters, both column-name classes, MyFields, CreateParameters and, for keys,
''' GetPrimaryKeyFields. Adding or renaming a column means updating every one of them, because
''' nothing here derives one list from another.
''' </summary>
Public MustInherit Class _AcompContratoVenda

    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Properites "

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot to the base GetField
    ''' together with the column name as a string, so the slot and the string in each accessor have
    ''' to name the same column.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Both clause objects start as Nothing and are built on the first read of Where or Aggregate.
    ''' They are then kept for the life of the entity, so their cached parameters persist between
    ''' calls until one of the reset methods runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Public Sub New()
        ' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the join tear-offs' Query
        ' registration and the insert, update and delete commands splice into SQL text. It is set
        ' here, so every instance starts pointed at this table.
        Me.QuerySource = "AcompContratoVenda"
    End Sub

    ''' <summary>
    ''' The parameterless form only defers to the base class. The overload that takes an info
    ''' object, further down, calls MyBase.AddNew directly and so bypasses this override and any
    ''' subclass override of it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' LoadAll binds no parameters, so it passes a dictionary left as Nothing. The statement
        ' reads every column of every row in QuerySource, with no filter.
        Dim lisdic As ListDictionary = Nothing

        ' This call goes to MyBase.LoadFromSql, while LoadByPrimaryKey calls Me.LoadFromSql. A
        ' subclass that overrides LoadFromSql therefore affects the key load but not this one.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lisdic, CommandTypeEnum.adCmdText)


    End Function

    ''' <summary>
    ''' The key arguments come in GetPrimaryKeyFields order (Empresa, NumAcomp, NumContrato, Obra),
    ''' but the dictionary below is filled in parameter order (Empresa, Obra, NumContrato,
    ''' NumAcomp). Each value is paired with its own Parameter object as the key, so the two orders
    ''' do not have to agree.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_acv As Int16, ByVal NumAcomp_acv As Integer, ByVal NumContrato_acv As Integer, ByVal Obra_acv As String) As Boolean

        Dim paramDic As ListDictionary = New ListDictionary()

        Dim sWhere As String = ""

        ' The keys are Parameter objects read fresh from the Parameters class, and the values are
        ' the caller's arguments. The same dictionary feeds both the declaration prefix and the
        ' final LoadFromSql call.
        paramDic.Add(_AcompContratoVenda.Parameters.Empresa_acv, Empresa_acv)
        paramDic.Add(_AcompContratoVenda.Parameters.Obra_acv, Obra_acv)
        paramDic.Add(_AcompContratoVenda.Parameters.NumContrato_acv, NumContrato_acv)
        paramDic.Add(_AcompContratoVenda.Parameters.NumAcomp_acv, NumAcomp_acv)

        ' The statement starts with whatever prefix CriaDeclaracaoParametros builds from the
        ' dictionary, and the SELECT is appended after that prefix.
        Dim sSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramDic)

        ' sWhere is still empty here, so this text ends with "WHERE ". The condition is read from
        ' GetWherePrimaryKey on the next line and only joined on in the LoadFromSql call. Moving
        ' that assignment above this line would put the condition into the SQL twice.
        sSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
        sWhere = Me.GetWherePrimaryKey()

        ' The final text is prefix, then SELECT with WHERE, then the key condition from
        ' GetWherePrimaryKey, the same source GetDeleteCommand uses. That keeps the load and the
        ' delete matching rows the same way.
        Return Me.LoadFromSql(sSQL + sWhere, paramDic, CommandTypeEnum.adCmdText)


    End Function

    ''' <summary>
    ''' The field stays Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private ac As AcompContratoVendaColumnNames

    ''' <summary>
    ''' Gives COM callers an instance whose properties return the column names, since ColumnNames is
    ''' marked ComVisible(False). The same instance is returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcompContratoVendaColumnNames
        If ac Is Nothing Then ac = New AcompContratoVendaColumnNames
        Return ac
    End Function

    ''' <summary>
    ''' Each typed accessor uses the base helper that matches the column's type in Parameters.
    ''' SmallInt becomes Int16 here, VarChar becomes String, Int becomes Integer, DateTime stays
    ''' DateTime and TinyInt becomes Byte for Aprovado_acv.
    ''' </summary>
    Public Overridable Property [Empresa_acv] As Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.[Empresa_acv], "Empresa_acv"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(Me.GetField(fields.[Empresa_acv], "Empresa_acv"), Value)
        End Set
    End Property

    Public Overridable Property [Obra_acv] As String
        Get
            Return MyBase.GetString(Me.GetField(fields.[Obra_acv], "Obra_acv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.[Obra_acv], "Obra_acv"), Value)
        End Set
    End Property

    Public Overridable Property [NumContrato_acv] As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.[NumContrato_acv], "NumContrato_acv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.[NumContrato_acv], "NumContrato_acv"), Value)
        End Set
    End Property

    Public Overridable Property [NumAcomp_acv] As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.[NumAcomp_acv], "NumAcomp_acv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.[NumAcomp_acv], "NumAcomp_acv"), Value)
        End Set
    End Property

    Public Overridable Property [DataAcomp_acv] As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.[DataAcomp_acv], "DataAcomp_acv"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.GetField(fields.[DataAcomp_acv], "DataAcomp_acv"), Value)
        End Set
    End Property

    Public Overridable Property [DataAcompFim_acv] As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.[DataAcompFim_acv], "DataAcompFim_acv"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.GetField(fields.[DataAcompFim_acv], "DataAcompFim_acv"), Value)
        End Set
    End Property

    Public Overridable Property [UsrAcomp_acv] As String
        Get
            Return MyBase.GetString(Me.GetField(fields.[UsrAcomp_acv], "UsrAcomp_acv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.[UsrAcomp_acv], "UsrAcomp_acv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255, the same range as the TinyInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property [Aprovado_acv] As Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.[Aprovado_acv], "Aprovado_acv"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.GetField(fields.[Aprovado_acv], "Aprovado_acv"), Value)
        End Set
    End Property

    Public Overridable Property [ObsEntrega_acv] As String
        Get
            Return MyBase.GetString(Me.GetField(fields.[ObsEntrega_acv], "ObsEntrega_acv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.[ObsEntrega_acv], "ObsEntrega_acv"), Value)
        End Set
    End Property

    Public Overridable Property [Placa_acv] As String
        Get
            Return MyBase.GetString(Me.GetField(fields.[Placa_acv], "Placa_acv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.[Placa_acv], "Placa_acv"), Value)
        End Set
    End Property

    Public Overridable Property [RespPes_acv] As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.[RespPes_acv], "RespPes_acv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.[RespPes_acv], "RespPes_acv"), Value)
        End Set
    End Property

    Public Overridable Property [UfPlaca_acv] As String
        Get
            Return MyBase.GetString(Me.GetField(fields.[UfPlaca_acv], "UfPlaca_acv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.[UfPlaca_acv], "UfPlaca_acv"), Value)
        End Set
    End Property

    Public Overridable Property [MotoristaPes_acv] As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.[MotoristaPes_acv], "MotoristaPes_acv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.[MotoristaPes_acv], "MotoristaPes_acv"), Value)
        End Set
    End Property

    Public Overridable Property [ObraVenda_acv] As String
        Get
            Return MyBase.GetString(Me.GetField(fields.[ObraVenda_acv], "ObraVenda_acv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.[ObraVenda_acv], "ObraVenda_acv"), Value)
        End Set
    End Property

    Public Overridable Property [MunicipioAcomp_acv] As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.[MunicipioAcomp_acv], "MunicipioAcomp_acv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.[MunicipioAcomp_acv], "MunicipioAcomp_acv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of each column in which empty means null. Reading a
    ''' null column returns String.Empty without calling GetShortAsString. Writing String.Empty
    ''' calls SetColumnNull. Any other text is converted by SetShortAsString and then assigned
    ''' through the typed Empresa_acv property, so it takes the same field path as a direct
    ''' assignment.
    ''' </summary>
    Public Overridable Property [s_Empresa_acv] As String
        Get
            If Me.IsColumnNull("Empresa_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.[Empresa_acv], "Empresa_acv"))
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column. A string of spaces is not empty and goes to the converter.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_acv")
            Else
                Me.[Empresa_acv] = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, an empty string can never be stored through this property, because the
    ''' setter turns it into a null column. Use the typed Obra_acv property to write an actual empty
    ''' value.
    ''' </summary>
    Public Overridable Property [s_Obra_acv] As String
        Get
            If Me.IsColumnNull("Obra_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.[Obra_acv], "Obra_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Obra_acv")
            Else
                Me.[Obra_acv] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_NumContrato_acv] As String
        Get
            If Me.IsColumnNull("NumContrato_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.[NumContrato_acv], "NumContrato_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumContrato_acv")
            Else
                Me.[NumContrato_acv] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_NumAcomp_acv] As String
        Get
            If Me.IsColumnNull("NumAcomp_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.[NumAcomp_acv], "NumAcomp_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumAcomp_acv")
            Else
                Me.[NumAcomp_acv] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is handed to the base SetDateTimeAsString helper, and the result goes through the
    ''' DataAcomp_acv setter. How the text is read is decided inside that helper.
    ''' </summary>
    Public Overridable Property [s_DataAcomp_acv] As String
        Get
            If Me.IsColumnNull("DataAcomp_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(Me.GetField(fields.[DataAcomp_acv], "DataAcomp_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataAcomp_acv")
            Else
                Me.[DataAcomp_acv] = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_DataAcompFim_acv] As String
        Get
            If Me.IsColumnNull("DataAcompFim_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(Me.GetField(fields.[DataAcompFim_acv], "DataAcompFim_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataAcompFim_acv")
            Else
                Me.[DataAcompFim_acv] = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_UsrAcomp_acv] As String
        Get
            If Me.IsColumnNull("UsrAcomp_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.[UsrAcomp_acv], "UsrAcomp_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrAcomp_acv")
            Else
                Me.[UsrAcomp_acv] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Aprovado_acv] As String
        Get
            If Me.IsColumnNull("Aprovado_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(Me.GetField(fields.[Aprovado_acv], "Aprovado_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Aprovado_acv")
            Else
                Me.[Aprovado_acv] = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_ObsEntrega_acv] As String
        Get
            If Me.IsColumnNull("ObsEntrega_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.[ObsEntrega_acv], "ObsEntrega_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ObsEntrega_acv")
            Else
                Me.[ObsEntrega_acv] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Placa_acv] As String
        Get
            If Me.IsColumnNull("Placa_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.[Placa_acv], "Placa_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Placa_acv")
            Else
                Me.[Placa_acv] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_RespPes_acv] As String
        Get
            If Me.IsColumnNull("RespPes_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.[RespPes_acv], "RespPes_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("RespPes_acv")
            Else
                Me.[RespPes_acv] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_UfPlaca_acv] As String
        Get
            If Me.IsColumnNull("UfPlaca_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.[UfPlaca_acv], "UfPlaca_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UfPlaca_acv")
            Else
                Me.[UfPlaca_acv] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_MotoristaPes_acv] As String
        Get
            If Me.IsColumnNull("MotoristaPes_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.[MotoristaPes_acv], "MotoristaPes_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("MotoristaPes_acv")
            Else
                Me.[MotoristaPes_acv] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_ObraVenda_acv] As String
        Get
            If Me.IsColumnNull("ObraVenda_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.[ObraVenda_acv], "ObraVenda_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ObraVenda_acv")
            Else
                Me.[ObraVenda_acv] = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property [s_MunicipioAcomp_acv] As String
        Get
            If Me.IsColumnNull("MunicipioAcomp_acv") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.[MunicipioAcomp_acv], "MunicipioAcomp_acv"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("MunicipioAcomp_acv")
            Else
                Me.[MunicipioAcomp_acv] = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The clause is built on the first read and then reused. Conditions added through it stay
    ''' registered on Query until WhereClause.WhereClauseReset flushes them.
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
    ''' Follows the same first-read pattern as Where. Aggregates stay on Query until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()

        Dim fieldList As New StringBuilder()
        Dim valueList As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters

            fieldList.Append("[")
            ' Replace removes every "@" in the name, not only the leading one. None of the column
            ' names contain one, so in practice only the prefix is dropped.
            fieldList.Append(p.Name.Replace("@", ""))
            fieldList.Append("],")

            valueList.Append("?")
            valueList.Append(",")

        Next

        ' ToString(0, Length - 1) cuts the final comma from each list. CreateParameters always
        ' appends fifteen parameters, so neither list is empty and the length passed is never
        ' negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, fieldList.ToString(0, fieldList.Length - 1), valueList.ToString(0, valueList.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' The update text comes from the base GetSQLUpdate. It receives the same fifteen parameters,
    ''' in the same order, as the insert. How it separates key columns from the others is left to
    ''' that method.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' A delete only needs the key, so just the four key parameters are appended. They come in the
    ''' same Empresa, Obra, NumContrato, NumAcomp order that CreateParameters and LoadByPrimaryKey
    ''' use.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim fieldList As New StringBuilder()
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.Empresa_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.Obra_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.NumContrato_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.NumAcomp_acv)

        ' As in LoadByPrimaryKey, the declaration prefix comes first and the DELETE is appended
        ' after it. Here the prefix is built from the command's own parameter collection rather
        ' than from a dictionary.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Fixes the parameter order for insert and update: the four key columns first, then the rest
    ''' in declaration order. GetInsertCommand derives both its column list and its placeholder
    ''' count from this list, so a column added here joins the INSERT automatically.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_AcompContratoVenda.Parameters.Empresa_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.Obra_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.NumContrato_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.NumAcomp_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.DataAcomp_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.DataAcompFim_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.UsrAcomp_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.Aprovado_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.ObsEntrega_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.Placa_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.RespPes_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.UfPlaca_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.MotoristaPes_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.ObraVenda_acv)
        cmd.Parameters.Append(_AcompContratoVenda.Parameters.MunicipioAcomp_acv)

    End Sub

    ''' <summary>
    ''' Returns the key columns as plain strings, not Parameter objects. Each one equals a
    ''' ColumnNames constant, and the same four columns are the ones GetDeleteCommand and
    ''' LoadByPrimaryKey bind. The order here differs from the parameter order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_acv", "NumAcomp_acv", "NumContrato_acv", "Obra_acv"}

    End Function

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row. Index is zero-based:
    ''' with 3 rows, Index 2 makes two moves and lands on the third row. Index 0 or any negative
    ''' value stays on the first row. Index 3 or more makes RowCount - 1 moves, which leaves the
    ''' cursor on the last row. Each call starts again from the first row, so walking n rows this
    ''' way costs about n²/2 moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        ' Any index at or beyond RowCount takes this branch, so the cursor ends on the last row
        ' instead of raising an error.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' An upper bound of RowCount - 2 gives RowCount - 1 moves; with 3 rows the loop runs
            ' for i = 0 and i = 1. With 0 or 1 rows the range is empty, so only Rewind runs.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Reading one of this clause's column properties already registers a condition on the entity's
    ''' Query. Nothing else needs to be called to add it.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so the tear-off can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause. Unlike the cached properties further down,
        ''' every read of a tear-off property builds and registers a new WhereParameter. Reading
        ''' TearOff.Obra_acv twice therefore adds two conditions on that column.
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

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)

                Me._clause = clause

            End Sub


            Public ReadOnly Property Empresa_acv() As WhereParameter
                Get
                    ' Every tear-off condition starts with the Equal operand, the ColumnNames
                    ' constant and a new read of the matching Parameters property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Empresa_acv], Parameters.[Empresa_acv], WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, which ties it to this
                    ' entity's table in the Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Obra_acv], Parameters.[Obra_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumContrato_acv], Parameters.[NumContrato_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAcomp_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumAcomp_acv], Parameters.[NumAcomp_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcomp_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataAcomp_acv], Parameters.[DataAcomp_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcompFim_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataAcompFim_acv], Parameters.[DataAcompFim_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAcomp_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[UsrAcomp_acv], Parameters.[UsrAcomp_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Aprovado_acv], Parameters.[Aprovado_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntrega_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[ObsEntrega_acv], Parameters.[ObsEntrega_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Placa_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[Placa_acv], Parameters.[Placa_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RespPes_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[RespPes_acv], Parameters.[RespPes_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfPlaca_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[UfPlaca_acv], Parameters.[UfPlaca_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotoristaPes_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[MotoristaPes_acv], Parameters.[MotoristaPes_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVenda_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[ObraVenda_acv], Parameters.[ObraVenda_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MunicipioAcomp_acv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.[MunicipioAcomp_acv], Parameters.[MunicipioAcomp_acv], WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Calls the tear-off only while the field is Nothing. Repeated reads of Where.Empresa_acv
        ''' therefore return the one condition already registered instead of adding more.
        ''' WhereClauseReset is the only code here that sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property [Empresa_acv]() As WhereParameter
            Get
                If _Empresa_acv_W Is Nothing Then
                    _Empresa_acv_W = TearOff.[Empresa_acv]
                End If
                Return _Empresa_acv_W
            End Get
        End Property

        Public ReadOnly Property [Obra_acv]() As WhereParameter
            Get
                If _Obra_acv_W Is Nothing Then
                    _Obra_acv_W = TearOff.[Obra_acv]
                End If
                Return _Obra_acv_W
            End Get
        End Property

        Public ReadOnly Property [NumContrato_acv]() As WhereParameter
            Get
                If _NumContrato_acv_W Is Nothing Then
                    _NumContrato_acv_W = TearOff.[NumContrato_acv]
                End If
                Return _NumContrato_acv_W
            End Get
        End Property

        Public ReadOnly Property [NumAcomp_acv]() As WhereParameter
            Get
                If _NumAcomp_acv_W Is Nothing Then
                    _NumAcomp_acv_W = TearOff.[NumAcomp_acv]
                End If
                Return _NumAcomp_acv_W
            End Get
        End Property

        Public ReadOnly Property [DataAcomp_acv]() As WhereParameter
            Get
                If _DataAcomp_acv_W Is Nothing Then
                    _DataAcomp_acv_W = TearOff.[DataAcomp_acv]
                End If
                Return _DataAcomp_acv_W
            End Get
        End Property

        Public ReadOnly Property [DataAcompFim_acv]() As WhereParameter
            Get
                If _DataAcompFim_acv_W Is Nothing Then
                    _DataAcompFim_acv_W = TearOff.[DataAcompFim_acv]
                End If
                Return _DataAcompFim_acv_W
            End Get
        End Property

        Public ReadOnly Property [UsrAcomp_acv]() As WhereParameter
            Get
                If _UsrAcomp_acv_W Is Nothing Then
                    _UsrAcomp_acv_W = TearOff.[UsrAcomp_acv]
                End If
                Return _UsrAcomp_acv_W
            End Get
        End Property

        Public ReadOnly Property [Aprovado_acv]() As WhereParameter
            Get
                If _Aprovado_acv_W Is Nothing Then
                    _Aprovado_acv_W = TearOff.[Aprovado_acv]
                End If
                Return _Aprovado_acv_W
            End Get
        End Property

        Public ReadOnly Property [ObsEntrega_acv]() As WhereParameter
            Get
                If _ObsEntrega_acv_W Is Nothing Then
                    _ObsEntrega_acv_W = TearOff.[ObsEntrega_acv]
                End If
                Return _ObsEntrega_acv_W
            End Get
        End Property

        Public ReadOnly Property [Placa_acv]() As WhereParameter
            Get
                If _Placa_acv_W Is Nothing Then
                    _Placa_acv_W = TearOff.[Placa_acv]
                End If
                Return _Placa_acv_W
            End Get
        End Property

        Public ReadOnly Property [RespPes_acv]() As WhereParameter
            Get
                If _RespPes_acv_W Is Nothing Then
                    _RespPes_acv_W = TearOff.[RespPes_acv]
                End If
                Return _RespPes_acv_W
            End Get
        End Property

        Public ReadOnly Property [UfPlaca_acv]() As WhereParameter
            Get
                If _UfPlaca_acv_W Is Nothing Then
                    _UfPlaca_acv_W = TearOff.[UfPlaca_acv]
                End If
                Return _UfPlaca_acv_W
            End Get
        End Property

        Public ReadOnly Property [MotoristaPes_acv]() As WhereParameter
            Get
                If _MotoristaPes_acv_W Is Nothing Then
                    _MotoristaPes_acv_W = TearOff.[MotoristaPes_acv]
                End If
                Return _MotoristaPes_acv_W
            End Get
        End Property

        Public ReadOnly Property [ObraVenda_acv]() As WhereParameter
            Get
                If _ObraVenda_acv_W Is Nothing Then
                    _ObraVenda_acv_W = TearOff.[ObraVenda_acv]
                End If
                Return _ObraVenda_acv_W
            End Get
        End Property

        Public ReadOnly Property [MunicipioAcomp_acv]() As WhereParameter
            Get
                If _MunicipioAcomp_acv_W Is Nothing Then
                    _MunicipioAcomp_acv_W = TearOff.[MunicipioAcomp_acv]
                End If
                Return _MunicipioAcomp_acv_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both halves of the state: the fifteen cached fields and the where parameters held
        ''' by Query. Clearing only the fields would leave the old conditions on Query. Flushing
        ''' only Query would leave the cached properties returning parameters that Query no longer
        ''' holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_acv_W = Nothing
            _Obra_acv_W = Nothing
            _NumContrato_acv_W = Nothing
            _NumAcomp_acv_W = Nothing
            _DataAcomp_acv_W = Nothing
            _DataAcompFim_acv_W = Nothing
            _UsrAcomp_acv_W = Nothing
            _Aprovado_acv_W = Nothing
            _ObsEntrega_acv_W = Nothing
            _Placa_acv_W = Nothing
            _RespPes_acv_W = Nothing
            _UfPlaca_acv_W = Nothing
            _MotoristaPes_acv_W = Nothing
            _ObraVenda_acv_W = Nothing
            _MunicipioAcomp_acv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Empresa_acv_W As WhereParameter = Nothing
        Private _Obra_acv_W As WhereParameter = Nothing
        Private _NumContrato_acv_W As WhereParameter = Nothing
        Private _NumAcomp_acv_W As WhereParameter = Nothing
        Private _DataAcomp_acv_W As WhereParameter = Nothing
        Private _DataAcompFim_acv_W As WhereParameter = Nothing
        Private _UsrAcomp_acv_W As WhereParameter = Nothing
        Private _Aprovado_acv_W As WhereParameter = Nothing
        Private _ObsEntrega_acv_W As WhereParameter = Nothing
        Private _Placa_acv_W As WhereParameter = Nothing
        Private _RespPes_acv_W As WhereParameter = Nothing
        Private _UfPlaca_acv_W As WhereParameter = Nothing
        Private _MotoristaPes_acv_W As WhereParameter = Nothing
        Private _ObraVenda_acv_W As WhereParameter = Nothing
        Private _MunicipioAcomp_acv_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. Reading a property registers an
    ''' AggregateParameter with Query.AddAggregateParameter, which, unlike the where call, is given
    ''' no table name.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        ''' <summary>
        ''' Created once per AggregateClause. Each read of one of its properties adds a new
        ''' aggregate parameter to Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff

            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)

                Me._clause = clause

            End Sub


            Public ReadOnly Property Empresa_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Empresa_acv], Parameters.[Empresa_acv])
                    ' Every tear-off read creates and registers another AggregateParameter for the
                    ' column, with no check for one already present.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Obra_acv], Parameters.[Obra_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContrato_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumContrato_acv], Parameters.[NumContrato_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAcomp_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumAcomp_acv], Parameters.[NumAcomp_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcomp_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataAcomp_acv], Parameters.[DataAcomp_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcompFim_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataAcompFim_acv], Parameters.[DataAcompFim_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAcomp_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UsrAcomp_acv], Parameters.[UsrAcomp_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Aprovado_acv], Parameters.[Aprovado_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntrega_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ObsEntrega_acv], Parameters.[ObsEntrega_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Placa_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Placa_acv], Parameters.[Placa_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RespPes_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[RespPes_acv], Parameters.[RespPes_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfPlaca_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UfPlaca_acv], Parameters.[UfPlaca_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotoristaPes_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[MotoristaPes_acv], Parameters.[MotoristaPes_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraVenda_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ObraVenda_acv], Parameters.[ObraVenda_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MunicipioAcomp_acv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[MunicipioAcomp_acv], Parameters.[MunicipioAcomp_acv])
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where properties, so there is one registered aggregate per column until
        ''' AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property [Empresa_acv]() As AggregateParameter
            Get
                If _Empresa_acv_W Is Nothing Then
                    _Empresa_acv_W = TearOff.[Empresa_acv]
                End If
                Return _Empresa_acv_W
            End Get
        End Property

        Public ReadOnly Property [Obra_acv]() As AggregateParameter
            Get
                If _Obra_acv_W Is Nothing Then
                    _Obra_acv_W = TearOff.[Obra_acv]
                End If
                Return _Obra_acv_W
            End Get
        End Property

        Public ReadOnly Property [NumContrato_acv]() As AggregateParameter
            Get
                If _NumContrato_acv_W Is Nothing Then
                    _NumContrato_acv_W = TearOff.[NumContrato_acv]
                End If
                Return _NumContrato_acv_W
            End Get
        End Property

        Public ReadOnly Property [NumAcomp_acv]() As AggregateParameter
            Get
                If _NumAcomp_acv_W Is Nothing Then
                    _NumAcomp_acv_W = TearOff.[NumAcomp_acv]
                End If
                Return _NumAcomp_acv_W
            End Get
        End Property

        Public ReadOnly Property [DataAcomp_acv]() As AggregateParameter
            Get
                If _DataAcomp_acv_W Is Nothing Then
                    _DataAcomp_acv_W = TearOff.[DataAcomp_acv]
                End If
                Return _DataAcomp_acv_W
            End Get
        End Property

        Public ReadOnly Property [DataAcompFim_acv]() As AggregateParameter
            Get
                If _DataAcompFim_acv_W Is Nothing Then
                    _DataAcompFim_acv_W = TearOff.[DataAcompFim_acv]
                End If
                Return _DataAcompFim_acv_W
            End Get
        End Property

        Public ReadOnly Property [UsrAcomp_acv]() As AggregateParameter
            Get
                If _UsrAcomp_acv_W Is Nothing Then
                    _UsrAcomp_acv_W = TearOff.[UsrAcomp_acv]
                End If
                Return _UsrAcomp_acv_W
            End Get
        End Property

        Public ReadOnly Property [Aprovado_acv]() As AggregateParameter
            Get
                If _Aprovado_acv_W Is Nothing Then
                    _Aprovado_acv_W = TearOff.[Aprovado_acv]
                End If
                Return _Aprovado_acv_W
            End Get
        End Property

        Public ReadOnly Property [ObsEntrega_acv]() As AggregateParameter
            Get
                If _ObsEntrega_acv_W Is Nothing Then
                    _ObsEntrega_acv_W = TearOff.[ObsEntrega_acv]
                End If
                Return _ObsEntrega_acv_W
            End Get
        End Property

        Public ReadOnly Property [Placa_acv]() As AggregateParameter
            Get
                If _Placa_acv_W Is Nothing Then
                    _Placa_acv_W = TearOff.[Placa_acv]
                End If
                Return _Placa_acv_W
            End Get
        End Property

        Public ReadOnly Property [RespPes_acv]() As AggregateParameter
            Get
                If _RespPes_acv_W Is Nothing Then
                    _RespPes_acv_W = TearOff.[RespPes_acv]
                End If
                Return _RespPes_acv_W
            End Get
        End Property

        Public ReadOnly Property [UfPlaca_acv]() As AggregateParameter
            Get
                If _UfPlaca_acv_W Is Nothing Then
                    _UfPlaca_acv_W = TearOff.[UfPlaca_acv]
                End If
                Return _UfPlaca_acv_W
            End Get
        End Property

        Public ReadOnly Property [MotoristaPes_acv]() As AggregateParameter
            Get
                If _MotoristaPes_acv_W Is Nothing Then
                    _MotoristaPes_acv_W = TearOff.[MotoristaPes_acv]
                End If
                Return _MotoristaPes_acv_W
            End Get
        End Property

        Public ReadOnly Property [ObraVenda_acv]() As AggregateParameter
            Get
                If _ObraVenda_acv_W Is Nothing Then
                    _ObraVenda_acv_W = TearOff.[ObraVenda_acv]
                End If
                Return _ObraVenda_acv_W
            End Get
        End Property

        Public ReadOnly Property [MunicipioAcomp_acv]() As AggregateParameter
            Get
                If _MunicipioAcomp_acv_W Is Nothing Then
                    _MunicipioAcomp_acv_W = TearOff.[MunicipioAcomp_acv]
                End If
                Return _MunicipioAcomp_acv_W
            End Get
        End Property

        ''' <summary>
        ''' Sets every cached aggregate back to Nothing and flushes Query's aggregate list. Where
        ''' conditions on Query are left alone.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_acv_W = Nothing
            _Obra_acv_W = Nothing
            _NumContrato_acv_W = Nothing
            _NumAcomp_acv_W = Nothing
            _DataAcomp_acv_W = Nothing
            _DataAcompFim_acv_W = Nothing
            _UsrAcomp_acv_W = Nothing
            _Aprovado_acv_W = Nothing
            _ObsEntrega_acv_W = Nothing
            _Placa_acv_W = Nothing
            _RespPes_acv_W = Nothing
            _UfPlaca_acv_W = Nothing
            _MotoristaPes_acv_W = Nothing
            _ObraVenda_acv_W = Nothing
            _MunicipioAcomp_acv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Empresa_acv_W As AggregateParameter = Nothing
        Private _Obra_acv_W As AggregateParameter = Nothing
        Private _NumContrato_acv_W As AggregateParameter = Nothing
        Private _NumAcomp_acv_W As AggregateParameter = Nothing
        Private _DataAcomp_acv_W As AggregateParameter = Nothing
        Private _DataAcompFim_acv_W As AggregateParameter = Nothing
        Private _UsrAcomp_acv_W As AggregateParameter = Nothing
        Private _Aprovado_acv_W As AggregateParameter = Nothing
        Private _ObsEntrega_acv_W As AggregateParameter = Nothing
        Private _Placa_acv_W As AggregateParameter = Nothing
        Private _RespPes_acv_W As AggregateParameter = Nothing
        Private _UfPlaca_acv_W As AggregateParameter = Nothing
        Private _MotoristaPes_acv_W As AggregateParameter = Nothing
        Private _ObraVenda_acv_W As AggregateParameter = Nothing
        Private _MunicipioAcomp_acv_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than storing a parameter. Every
    ''' command or dictionary that appends Parameters.X therefore gets the result of a separate
    ''' call. The name carries the "@" prefix that GetInsertCommand and AddJoinCondition strip to
    ''' get the column name.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property [Empresa_acv]() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types SmallInt, Int, DateTime and TinyInt.
                ' VarChar columns carry their length, for example 5 for Obra_acv and 100 for
                ' ObsEntrega_acv.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_acv", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Obra_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_acv", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property [NumContrato_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumContrato_acv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [NumAcomp_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAcomp_acv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [DataAcomp_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAcomp_acv", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [DataAcompFim_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAcompFim_acv", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [UsrAcomp_acv]() As UAUADODB.Parameter
            Get
                ' UsrAcomp_acv is declared as VarChar of length 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAcomp_acv", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property [Aprovado_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Aprovado_acv", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [ObsEntrega_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsEntrega_acv", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property [Placa_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Placa_acv", System.Data.SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property [RespPes_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RespPes_acv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [UfPlaca_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UfPlaca_acv", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property [MotoristaPes_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MotoristaPes_acv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [ObraVenda_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraVenda_acv", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property [MunicipioAcomp_acv]() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@MunicipioAcomp_acv", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' ComClass exposes this class to COM. Its read-only properties return the same strings as the
    ''' ColumnNames constants, and ColumnNamesCOM hands out one shared instance of it.
    ''' </summary>
    <ComClass()>
    Public Class AcompContratoVendaColumnNames

        Public ReadOnly Property [Empresa_acv]() As String
            Get
                Return "Empresa_acv"
            End Get
        End Property

        Public ReadOnly Property [Obra_acv]() As String
            Get
                Return "Obra_acv"
            End Get
        End Property

        Public ReadOnly Property [NumContrato_acv]() As String
            Get
                Return "NumContrato_acv"
            End Get
        End Property

        Public ReadOnly Property [NumAcomp_acv]() As String
            Get
                Return "NumAcomp_acv"
            End Get
        End Property

        Public ReadOnly Property [DataAcomp_acv]() As String
            Get
                Return "DataAcomp_acv"
            End Get
        End Property

        Public ReadOnly Property [DataAcompFim_acv]() As String
            Get
                Return "DataAcompFim_acv"
            End Get
        End Property

        Public ReadOnly Property [UsrAcomp_acv]() As String
            Get
                Return "UsrAcomp_acv"
            End Get
        End Property

        Public ReadOnly Property [Aprovado_acv]() As String
            Get
                Return "Aprovado_acv"
            End Get
        End Property

        Public ReadOnly Property [ObsEntrega_acv]() As String
            Get
                Return "ObsEntrega_acv"
            End Get
        End Property

        Public ReadOnly Property [Placa_acv]() As String
            Get
                Return "Placa_acv"
            End Get
        End Property

        Public ReadOnly Property [RespPes_acv]() As String
            Get
                Return "RespPes_acv"
            End Get
        End Property

        Public ReadOnly Property [UfPlaca_acv]() As String
            Get
                Return "UfPlaca_acv"
            End Get
        End Property

        Public ReadOnly Property [MotoristaPes_acv]() As String
            Get
                Return "MotoristaPes_acv"
            End Get
        End Property

        Public ReadOnly Property [ObraVenda_acv]() As String
            Get
                Return "ObraVenda_acv"
            End Get
        End Property

        Public ReadOnly Property [MunicipioAcomp_acv]() As String
            Get
                Return "MunicipioAcomp_acv"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Const values are compiled into the code that uses them, so changing one here means
    ''' rebuilding its callers. The Where and Aggregate tear-offs read these constants as column
    ''' names.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const [Empresa_acv] As String = "Empresa_acv"
        Public Const [Obra_acv] As String = "Obra_acv"
        Public Const [NumContrato_acv] As String = "NumContrato_acv"
        Public Const [NumAcomp_acv] As String = "NumAcomp_acv"
        Public Const [DataAcomp_acv] As String = "DataAcomp_acv"
        Public Const [DataAcompFim_acv] As String = "DataAcompFim_acv"
        Public Const [UsrAcomp_acv] As String = "UsrAcomp_acv"
        Public Const [Aprovado_acv] As String = "Aprovado_acv"
        Public Const [ObsEntrega_acv] As String = "ObsEntrega_acv"
        Public Const [Placa_acv] As String = "Placa_acv"
        Public Const [RespPes_acv] As String = "RespPes_acv"
        Public Const [UfPlaca_acv] As String = "UfPlaca_acv"
        Public Const [MotoristaPes_acv] As String = "MotoristaPes_acv"
        Public Const [ObraVenda_acv] As String = "ObraVenda_acv"
        Public Const [MunicipioAcomp_acv] As String = "MunicipioAcomp_acv"
    End Class
#End Region

#Region "MyFields"

    ''' <summary>
    ''' Only _AcompContratoVenda can see this class. Its properties start as Nothing and, in this
    ''' class, are only ever passed to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property [Empresa_acv] As UAUADODB.Field
        Public Property [Obra_acv] As UAUADODB.Field
        Public Property [NumContrato_acv] As UAUADODB.Field
        Public Property [NumAcomp_acv] As UAUADODB.Field
        Public Property [DataAcomp_acv] As UAUADODB.Field
        Public Property [DataAcompFim_acv] As UAUADODB.Field
        Public Property [UsrAcomp_acv] As UAUADODB.Field
        Public Property [Aprovado_acv] As UAUADODB.Field
        Public Property [ObsEntrega_acv] As UAUADODB.Field
        Public Property [Placa_acv] As UAUADODB.Field
        Public Property [RespPes_acv] As UAUADODB.Field
        Public Property [UfPlaca_acv] As UAUADODB.Field
        Public Property [MotoristaPes_acv] As UAUADODB.Field
        Public Property [ObraVenda_acv] As UAUADODB.Field
        Public Property [MunicipioAcomp_acv] As UAUADODB.Field
    End Class
#End Region


    ''' <summary>
    ''' Only runs the not-null check. The Try/Catch with a bare Throw rethrows the same exception
    ''' with its stack intact, a pattern repeated in AddNew, Insert, Alter and both Delete
    ''' overloads.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAcompContratoVendaInfo As AcompContratoVendaInfo)

        Try

            ValidaDadosNotNull(objAcompContratoVendaInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub
    Private Sub ValidaDELETE(ByVal Empresa_acv As Int16, ByVal NumAcomp_acv As Integer, ByVal NumContrato_acv As Integer, ByVal Obra_acv As String)

    End Sub
    ''' <summary>
    ''' Collects the names of missing required columns into one comma-separated list and raises a
    ''' single ExceptionValoresInvalidos, so the caller sees every missing column at once. For
    ''' example, Obra_acv and UsrAcomp_acv both Nothing give "Obra_acv,UsrAcomp_acv,", with the
    ''' trailing comma kept.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcompContratoVendaInfo As AcompContratoVendaInfo)
        Dim nomesColunas As String = ""

        Try

            ' Only Nothing is reported. An empty string is not Nothing and passes this check.
            If objAcompContratoVendaInfo.Obra_acv Is Nothing Then
                nomesColunas += "Obra_acv,"
            End If


            If objAcompContratoVendaInfo.DataAcomp_acv = ("#12:00:00 AM#") Then
                nomesColunas += "DataAcomp_acv,"
            End If


            If objAcompContratoVendaInfo.UsrAcomp_acv Is Nothing Then
                nomesColunas += "UsrAcomp_acv,"
            End If


            If objAcompContratoVendaInfo.ObraVenda_acv Is Nothing Then
                nomesColunas += "ObraVenda_acv,"
            End If



            ' An empty list means every check passed. The exception gets an empty string as its
            ' first argument and the list of column names as its second.
            If nomesColunas <> "" Then
                Throw New ExceptionValoresInvalidos("", nomesColunas)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded recordset. With rows present, FindByPrimaryKey looks for the
    ''' info's key, and a new row is added only when that search ends at EOF. Otherwise the
    ''' assignments below overwrite whatever row the search left current. With no rows at all the
    ''' search is skipped and a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAcompContratoVendaInfo As AcompContratoVendaInfo)
        Try
            ' Validation comes first, so a missing required column throws before any row is added
            ' or changed.
            Me.ValidaDados(objAcompContratoVendaInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objAcompContratoVendaInfo)

                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Required columns are copied unconditionally. Each optional column first asks the
            ' info whether it is null and, if so, sets the entity column null instead of copying a
            ' value across.
            Me.Empresa_acv = objAcompContratoVendaInfo.Empresa_acv
            Me.Obra_acv = objAcompContratoVendaInfo.Obra_acv
            Me.NumContrato_acv = objAcompContratoVendaInfo.NumContrato_acv
            Me.NumAcomp_acv = objAcompContratoVendaInfo.NumAcomp_acv
            Me.DataAcomp_acv = objAcompContratoVendaInfo.DataAcomp_acv
            If objAcompContratoVendaInfo.IsColumnNull(objAcompContratoVendaInfo.ColumnNames.DataAcompFim_acv) = True Then
                Me.SetColumnNull(objAcompContratoVendaInfo.ColumnNames.DataAcompFim_acv)
            Else
                Me.DataAcompFim_acv = objAcompContratoVendaInfo.DataAcompFim_acv
            End If
            Me.UsrAcomp_acv = objAcompContratoVendaInfo.UsrAcomp_acv
            Me.Aprovado_acv = objAcompContratoVendaInfo.Aprovado_acv
            If objAcompContratoVendaInfo.IsColumnNull(objAcompContratoVendaInfo.ColumnNames.ObsEntrega_acv) = True Then
                Me.SetColumnNull(objAcompContratoVendaInfo.ColumnNames.ObsEntrega_acv)
            Else
                Me.ObsEntrega_acv = objAcompContratoVendaInfo.ObsEntrega_acv
            End If
            If objAcompContratoVendaInfo.IsColumnNull(objAcompContratoVendaInfo.ColumnNames.Placa_acv) = True Then
                Me.SetColumnNull(objAcompContratoVendaInfo.ColumnNames.Placa_acv)
            Else
                Me.Placa_acv = objAcompContratoVendaInfo.Placa_acv
            End If
            If objAcompContratoVendaInfo.IsColumnNull(objAcompContratoVendaInfo.ColumnNames.RespPes_acv) = True Then
                Me.SetColumnNull(objAcompContratoVendaInfo.ColumnNames.RespPes_acv)
            Else
                Me.RespPes_acv = objAcompContratoVendaInfo.RespPes_acv
            End If
            If objAcompContratoVendaInfo.IsColumnNull(objAcompContratoVendaInfo.ColumnNames.UfPlaca_acv) = True Then
                Me.SetColumnNull(objAcompContratoVendaInfo.ColumnNames.UfPlaca_acv)
            Else
                Me.UfPlaca_acv = objAcompContratoVendaInfo.UfPlaca_acv
            End If
            If objAcompContratoVendaInfo.IsColumnNull(objAcompContratoVendaInfo.ColumnNames.MotoristaPes_acv) = True Then
                Me.SetColumnNull(objAcompContratoVendaInfo.ColumnNames.MotoristaPes_acv)
            Else
                Me.MotoristaPes_acv = objAcompContratoVendaInfo.MotoristaPes_acv
            End If
            Me.ObraVenda_acv = objAcompContratoVendaInfo.ObraVenda_acv
            If objAcompContratoVendaInfo.IsColumnNull(objAcompContratoVendaInfo.ColumnNames.MunicipioAcomp_acv) = True Then
                Me.SetColumnNull(objAcompContratoVendaInfo.ColumnNames.MunicipioAcomp_acv)
            Else
                Me.MunicipioAcomp_acv = objAcompContratoVendaInfo.MunicipioAcomp_acv
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so if ValidaDadosNotNull throws, the base call never
    ''' happens. The info is handed to the base class cast to Info.
    ''' </summary>
    Public Sub Insert(ByVal objAcompContratoVendaInfo As AcompContratoVendaInfo)
        Try
            Me.ValidaDados(objAcompContratoVendaInfo)
            MyBase.Insert(DirectCast(objAcompContratoVendaInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Insert: validate first, then pass the info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAcompContratoVendaInfo As AcompContratoVendaInfo)
        Try
            Me.ValidaDados(objAcompContratoVendaInfo)
            MyBase.Alter(DirectCast(objAcompContratoVendaInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the four key values and hands it to the info overload, so both
    ''' entry points share one delete path. The non-key columns on that info are never set.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_acv As Int16, ByVal NumAcomp_acv As Integer, ByVal NumContrato_acv As Integer, ByVal Obra_acv As String)
        Try
            ValidaDELETE(Empresa_acv, NumAcomp_acv, NumContrato_acv, Obra_acv)
            Dim info As New AcompContratoVendaInfo
            info.Empresa_acv = Empresa_acv
            info.Obra_acv = Obra_acv
            info.NumContrato_acv = NumContrato_acv
            info.NumAcomp_acv = NumAcomp_acv
            Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then keeps the loaded recordset in step with that
    ''' delete. When rows are loaded, it saves the current position and filter, looks up the key and
    ''' removes the matching local row.
    ''' </summary>
    Public Sub Delete(ByVal objAcompContratoVendaInfo As AcompContratoVendaInfo)
        Dim acompContratoVenda As New AcompContratoVenda

        Try
            ValidaDELETE(objAcompContratoVendaInfo.Empresa_acv, objAcompContratoVendaInfo.NumAcomp_acv, objAcompContratoVendaInfo.NumContrato_acv, objAcompContratoVendaInfo.Obra_acv)

            MyBase.Delete(objAcompContratoVendaInfo)

            ' With nothing loaded there is no local row to remove, so the position is neither
            ' saved nor restored.
            If Me.RowCount <> 0 Then

                Me.ArmazenarPosicaoEFiltro()

                ' The lookup uses a new info carrying only the four key columns copied from the
                ' argument.
                Dim infoAcompContratoVenda As New AcompContratoVendaInfo
                infoAcompContratoVenda.Empresa_acv = objAcompContratoVendaInfo.Empresa_acv
                infoAcompContratoVenda.Obra_acv = objAcompContratoVendaInfo.Obra_acv
                infoAcompContratoVenda.NumContrato_acv = objAcompContratoVendaInfo.NumContrato_acv
                infoAcompContratoVenda.NumAcomp_acv = objAcompContratoVendaInfo.NumAcomp_acv
                Me.FindByPrimaryKey(infoAcompContratoVenda)


                ' EOF after the search means the key is not loaded locally, and nothing more is
                ' removed. Both calls use adAffectCurrent, so only the row that FindByPrimaryKey
                ' left current is affected.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                ' Pairs with ArmazenarPosicaoEFiltro above and runs only on the path where that
                ' save happened.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Copies the current row into a new info object. The guard fails when BOF or EOF is true, that
    ''' is, when there is no current row, and then every value on the returned info is left unset.
    ''' </summary>
    Public Function GetInfoData() As AcompContratoVendaInfo

        Dim objAcompContratoVendaInfo As New AcompContratoVendaInfo

        If CType(Me.DefaultView, RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, RecordsetClass).BOF = False Then

            ' The key columns, DataAcomp_acv, UsrAcomp_acv, Aprovado_acv and ObraVenda_acv are
            ' copied without a null test. These are the same columns that AddNew copies without
            ' one.
            objAcompContratoVendaInfo.Empresa_acv = Me.Empresa_acv
            objAcompContratoVendaInfo.Obra_acv = Me.Obra_acv
            objAcompContratoVendaInfo.NumContrato_acv = Me.NumContrato_acv
            objAcompContratoVendaInfo.NumAcomp_acv = Me.NumAcomp_acv
            objAcompContratoVendaInfo.DataAcomp_acv = Me.DataAcomp_acv
            ' When a column is null, the info property is left unassigned.
            If Not Me.IsColumnNull("DataAcompFim_acv") Then
                objAcompContratoVendaInfo.DataAcompFim_acv = Me.DataAcompFim_acv
            End If
            objAcompContratoVendaInfo.UsrAcomp_acv = Me.UsrAcomp_acv
            objAcompContratoVendaInfo.Aprovado_acv = Me.Aprovado_acv
            If Not Me.IsColumnNull("ObsEntrega_acv") Then
                objAcompContratoVendaInfo.ObsEntrega_acv = Me.ObsEntrega_acv
            End If
            If Not Me.IsColumnNull("Placa_acv") Then
                objAcompContratoVendaInfo.Placa_acv = Me.Placa_acv
            End If
            If Not Me.IsColumnNull("RespPes_acv") Then
                objAcompContratoVendaInfo.RespPes_acv = Me.RespPes_acv
            End If
            If Not Me.IsColumnNull("UfPlaca_acv") Then
                objAcompContratoVendaInfo.UfPlaca_acv = Me.UfPlaca_acv
            End If
            If Not Me.IsColumnNull("MotoristaPes_acv") Then
                objAcompContratoVendaInfo.MotoristaPes_acv = Me.MotoristaPes_acv
            End If
            objAcompContratoVendaInfo.ObraVenda_acv = Me.ObraVenda_acv
            If Not Me.IsColumnNull("MunicipioAcomp_acv") Then
                objAcompContratoVendaInfo.MunicipioAcomp_acv = Me.MunicipioAcomp_acv
            End If
        End If

        Return objAcompContratoVendaInfo

    End Function

#Region " Join Methods "

    ''' <summary>
    ''' ClasseJoin vai facilitar a escrita do joinclause tipado
    ''' </summary>
    ''' <remarks></remarks>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Both result-column methods only forward to the wrapped JoinParameter. Every JoinClause
        ''' built over the same JoinParameter therefore sees the same result columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears every condition on this join and sets this wrapper's per-column fields back to
        ''' Nothing, so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_acv_J = Nothing
            Me._Obra_acv_J = Nothing
            Me._NumContrato_acv_J = Nothing
            Me._NumAcomp_acv_J = Nothing
            Me._DataAcomp_acv_J = Nothing
            Me._DataAcompFim_acv_J = Nothing
            Me._UsrAcomp_acv_J = Nothing
            Me._Aprovado_acv_J = Nothing
            Me._ObsEntrega_acv_J = Nothing
            Me._Placa_acv_J = Nothing
            Me._RespPes_acv_J = Nothing
            Me._UfPlaca_acv_J = Nothing
            Me._MotoristaPes_acv_J = Nothing
            Me._ObraVenda_acv_J = Nothing
            Me._MunicipioAcomp_acv_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
                                         ByVal ColumnParameter As UAUADODB.Parameter,
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim joincond As JoinCondition

            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then

                joincond = _joinparameter.JoinConditions(ColumnName)

            Else
                ' A new condition starts with the given operand and no table name. The TearOff
                ' properties, by contrast, pass "AcompContratoVenda".
                joincond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joincond)
            End If

            Return joincond

        End Function

        ''' <summary>
        ''' JoinsProxy builds a new JoinClause on every indexer read. The per-column fields and the
        ''' tear-off of a JoinClause therefore last only as long as the caller keeps that instance,
        ''' while the conditions themselves stay on the shared JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause and bound to that clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff

            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Works on the JoinParameter directly, not on the JoinClause, so ClearJoinConditions
        ''' empties the same dictionary these properties consult.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    ' The lookup by bare column name comes first, so repeated reads return the
                    ' same condition instead of adding another. That holds even when the reads
                    ' come from different JoinClause instances over one JoinParameter.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_acv") Then
                         where = Me._clause.JoinConditions("Empresa_acv")
                    Else
                         ' A condition created here always starts with the Equal operand and the
                         ' column's Parameters definition.
                         where = New JoinCondition("Empresa_acv", Parameters.[Empresa_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property Obra_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_acv") Then
                         where = Me._clause.JoinConditions("Obra_acv")
                    Else
                         where = New JoinCondition("Obra_acv", Parameters.[Obra_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property NumContrato_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumContrato_acv") Then
                         where = Me._clause.JoinConditions("NumContrato_acv")
                    Else
                         where = New JoinCondition("NumContrato_acv", Parameters.[NumContrato_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property NumAcomp_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumAcomp_acv") Then
                         where = Me._clause.JoinConditions("NumAcomp_acv")
                    Else
                         where = New JoinCondition("NumAcomp_acv", Parameters.[NumAcomp_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property DataAcomp_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAcomp_acv") Then
                         where = Me._clause.JoinConditions("DataAcomp_acv")
                    Else
                         where = New JoinCondition("DataAcomp_acv", Parameters.[DataAcomp_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property DataAcompFim_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAcompFim_acv") Then
                         where = Me._clause.JoinConditions("DataAcompFim_acv")
                    Else
                         where = New JoinCondition("DataAcompFim_acv", Parameters.[DataAcompFim_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property UsrAcomp_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrAcomp_acv") Then
                         where = Me._clause.JoinConditions("UsrAcomp_acv")
                    Else
                         where = New JoinCondition("UsrAcomp_acv", Parameters.[UsrAcomp_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property Aprovado_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Aprovado_acv") Then
                         where = Me._clause.JoinConditions("Aprovado_acv")
                    Else
                         where = New JoinCondition("Aprovado_acv", Parameters.[Aprovado_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property ObsEntrega_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObsEntrega_acv") Then
                         where = Me._clause.JoinConditions("ObsEntrega_acv")
                    Else
                         where = New JoinCondition("ObsEntrega_acv", Parameters.[ObsEntrega_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property Placa_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Placa_acv") Then
                         where = Me._clause.JoinConditions("Placa_acv")
                    Else
                         where = New JoinCondition("Placa_acv", Parameters.[Placa_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property RespPes_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("RespPes_acv") Then
                         where = Me._clause.JoinConditions("RespPes_acv")
                    Else
                         where = New JoinCondition("RespPes_acv", Parameters.[RespPes_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property UfPlaca_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UfPlaca_acv") Then
                         where = Me._clause.JoinConditions("UfPlaca_acv")
                    Else
                         where = New JoinCondition("UfPlaca_acv", Parameters.[UfPlaca_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property MotoristaPes_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MotoristaPes_acv") Then
                         where = Me._clause.JoinConditions("MotoristaPes_acv")
                    Else
                         where = New JoinCondition("MotoristaPes_acv", Parameters.[MotoristaPes_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property ObraVenda_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ObraVenda_acv") Then
                         where = Me._clause.JoinConditions("ObraVenda_acv")
                    Else
                         where = New JoinCondition("ObraVenda_acv", Parameters.[ObraVenda_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property

            Public ReadOnly Property MunicipioAcomp_acv() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MunicipioAcomp_acv") Then
                         where = Me._clause.JoinConditions("MunicipioAcomp_acv")
                    Else
                         where = New JoinCondition("MunicipioAcomp_acv", Parameters.[MunicipioAcomp_acv], "", WhereParameter.Operand.Equal, False, Nothing, "AcompContratoVenda")
                         Me._clause.AddJoinCondition(where)
                    End If

                Return where

                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caching here saves the dictionary lookup. Because the tear-off already returns an
        ''' existing entry, a field set back to Nothing only costs a lookup, unless
        ''' ClearJoinConditions also emptied the dictionary, in which case a new condition is
        ''' created.
        ''' </summary>
        Public ReadOnly Property [Empresa_acv]() As JoinCondition
            Get
                If _Empresa_acv_J Is Nothing Then
                    _Empresa_acv_J = TearOff.[Empresa_acv]
                End If
                Return _Empresa_acv_J
            End Get
        End Property

        Public ReadOnly Property [Obra_acv]() As JoinCondition
            Get
                If _Obra_acv_J Is Nothing Then
                    _Obra_acv_J = TearOff.[Obra_acv]
                End If
                Return _Obra_acv_J
            End Get
        End Property

        Public ReadOnly Property [NumContrato_acv]() As JoinCondition
            Get
                If _NumContrato_acv_J Is Nothing Then
                    _NumContrato_acv_J = TearOff.[NumContrato_acv]
                End If
                Return _NumContrato_acv_J
            End Get
        End Property

        Public ReadOnly Property [NumAcomp_acv]() As JoinCondition
            Get
                If _NumAcomp_acv_J Is Nothing Then
                    _NumAcomp_acv_J = TearOff.[NumAcomp_acv]
                End If
                Return _NumAcomp_acv_J
            End Get
        End Property

        Public ReadOnly Property [DataAcomp_acv]() As JoinCondition
            Get
                If _DataAcomp_acv_J Is Nothing Then
                    _DataAcomp_acv_J = TearOff.[DataAcomp_acv]
                End If
                Return _DataAcomp_acv_J
            End Get
        End Property

        Public ReadOnly Property [DataAcompFim_acv]() As JoinCondition
            Get
                If _DataAcompFim_acv_J Is Nothing Then
                    _DataAcompFim_acv_J = TearOff.[DataAcompFim_acv]
                End If
                Return _DataAcompFim_acv_J
            End Get
        End Property

        Public ReadOnly Property [UsrAcomp_acv]() As JoinCondition
            Get
                If _UsrAcomp_acv_J Is Nothing Then
                    _UsrAcomp_acv_J = TearOff.[UsrAcomp_acv]
                End If
                Return _UsrAcomp_acv_J
            End Get
        End Property

        Public ReadOnly Property [Aprovado_acv]() As JoinCondition
            Get
                If _Aprovado_acv_J Is Nothing Then
                    _Aprovado_acv_J = TearOff.[Aprovado_acv]
                End If
                Return _Aprovado_acv_J
            End Get
        End Property

        Public ReadOnly Property [ObsEntrega_acv]() As JoinCondition
            Get
                If _ObsEntrega_acv_J Is Nothing Then
                    _ObsEntrega_acv_J = TearOff.[ObsEntrega_acv]
                End If
                Return _ObsEntrega_acv_J
            End Get
        End Property

        Public ReadOnly Property [Placa_acv]() As JoinCondition
            Get
                If _Placa_acv_J Is Nothing Then
                    _Placa_acv_J = TearOff.[Placa_acv]
                End If
                Return _Placa_acv_J
            End Get
        End Property

        Public ReadOnly Property [RespPes_acv]() As JoinCondition
            Get
                If _RespPes_acv_J Is Nothing Then
                    _RespPes_acv_J = TearOff.[RespPes_acv]
                End If
                Return _RespPes_acv_J
            End Get
        End Property

        Public ReadOnly Property [UfPlaca_acv]() As JoinCondition
            Get
                If _UfPlaca_acv_J Is Nothing Then
                    _UfPlaca_acv_J = TearOff.[UfPlaca_acv]
                End If
                Return _UfPlaca_acv_J
            End Get
        End Property

        Public ReadOnly Property [MotoristaPes_acv]() As JoinCondition
            Get
                If _MotoristaPes_acv_J Is Nothing Then
                    _MotoristaPes_acv_J = TearOff.[MotoristaPes_acv]
                End If
                Return _MotoristaPes_acv_J
            End Get
        End Property

        Public ReadOnly Property [ObraVenda_acv]() As JoinCondition
            Get
                If _ObraVenda_acv_J Is Nothing Then
                    _ObraVenda_acv_J = TearOff.[ObraVenda_acv]
                End If
                Return _ObraVenda_acv_J
            End Get
        End Property

        Public ReadOnly Property [MunicipioAcomp_acv]() As JoinCondition
            Get
                If _MunicipioAcomp_acv_J Is Nothing Then
                    _MunicipioAcomp_acv_J = TearOff.[MunicipioAcomp_acv]
                End If
                Return _MunicipioAcomp_acv_J
            End Get
        End Property


        Private _Empresa_acv_J As JoinCondition = Nothing
        Private _Obra_acv_J As JoinCondition = Nothing
        Private _NumContrato_acv_J As JoinCondition = Nothing
        Private _NumAcomp_acv_J As JoinCondition = Nothing
        Private _DataAcomp_acv_J As JoinCondition = Nothing
        Private _DataAcompFim_acv_J As JoinCondition = Nothing
        Private _UsrAcomp_acv_J As JoinCondition = Nothing
        Private _Aprovado_acv_J As JoinCondition = Nothing
        Private _ObsEntrega_acv_J As JoinCondition = Nothing
        Private _Placa_acv_J As JoinCondition = Nothing
        Private _RespPes_acv_J As JoinCondition = Nothing
        Private _UfPlaca_acv_J As JoinCondition = Nothing
        Private _MotoristaPes_acv_J As JoinCondition = Nothing
        Private _ObraVenda_acv_J As JoinCondition = Nothing
        Private _MunicipioAcomp_acv_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter handed in by JoinsProxy. All conditions and result columns live there,
        ''' not in this wrapper.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' For an unknown alias this returns Nothing rather than throwing, so a mistyped alias
        ''' shows up as a null reference where the caller uses the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                If Me.Contains(JoinedAlias) Then

                    Return New JoinClause(MyBase.Item(JoinedAlias))

                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class

    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins just once. Later reads return the same
    ''' proxy, so joins added through it stay attached to this entity's Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region

End Class
