' Maps rows of the ItensRevisaoPatrimonio table onto a recordset-backed entity derived from
' SqlClientEntity. Typed and string-form properties read and write the columns of the current row,
' and Info objects are copied in or out after their required fields are checked. SQL for loading,
' inserting, updating and deleting is built here from the shared Parameters definitions, with the
' table name taken from QuerySource, which the constructor sets. Filters, aggregates and joins go
' through nested clause classes that create parameters on first use, register them with the base
' Query, and cache them until a reset. ColumnNames holds the column strings used throughout, and a
' COM-visible wrapper exposes them to COM callers.
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so it is used through a derived class. Every column accessor assumes the
''' base entity holds a recordset positioned on a current row.
''' </summary>
Public MustInherit Class _ItensRevisaoPatrimonio
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot and its column name to
    ''' GetField, so the ten slots here must stay in step with ColumnNames and the Parameters class.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and reused after that. Conditions therefore build up on
    ''' one WhereClause until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused after that, so aggregate parameters build
    ''' up until AggregateClauseReset runs.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins. It is handed to Query.SetJoins only at that moment, so
    ''' later reads return the same registered proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert, update and
        ' delete commands, and every where registration. Changing it points all of them at a
        ' different table.
        Me.QuerySource = "ItensRevisaoPatrimonio"
    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    Public Function LoadAll() As Boolean
        ' No parameters are needed because the statement has no placeholders, so a Nothing list is
        ' passed and the whole table is read into the entity.
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' The arguments come in the order CodRevGer, NumPat, NumSeq, the same order
    ''' GetPrimaryKeyFields returns. Callers passing them by position must follow that order, not
    ''' the order the parameters are added below.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodRevGer_ItensRevPat As Int32, ByVal NumPat_ItensRevPat As Int32, ByVal NumSeq_ItensRevPat As Int32) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' The three key values go into a ListDictionary keyed by Parameter objects from the
        ' Parameters class. CriaDeclaracaoParametros turns that list into a text prefix that is
        ' placed ahead of the SELECT in the same batch.
        parameters.Add(_ItensRevisaoPatrimonio.Parameters.NumPat_ItensRevPat, NumPat_ItensRevPat)
        parameters.Add(_ItensRevisaoPatrimonio.Parameters.CodRevGer_ItensRevPat, CodRevGer_ItensRevPat)
        parameters.Add(_ItensRevisaoPatrimonio.Parameters.NumSeq_ItensRevPat, NumSeq_ItensRevPat)
        Dim paramsDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWhere is still empty at this point, so strSQL ends in "WHERE ". The key condition
        ' comes from GetWherePrimaryKey on the next line and is joined on in the LoadFromSql call,
        ' giving the declarations, then SELECT * FROM [ItensRevisaoPatrimonio] WHERE, then the
        ' base's key condition.
        Dim strSQL As String = paramsDeclaration & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL & strWhere, parameters, CommandTypeEnum.adCmdText)
    End Function
    ''' <summary>
    ''' Backing instance for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private zv As ItensRevisaoPatrimonioColumnNames
    ''' <summary>
    ''' Returns one shared wrapper per entity, built on first call and reused, so COM callers can
    ''' read the column names as instance properties.
    ''' </summary>
    Public Function ColumnNamesCOM() As _ItensRevisaoPatrimonio.ItensRevisaoPatrimonioColumnNames
        If Me.zv Is Nothing Then
            Me.zv = New _ItensRevisaoPatrimonio.ItensRevisaoPatrimonioColumnNames
        End If
        Return (Me.zv)
    End Function
    ''' <summary>
    ''' Reads and writes the current row through the base class. GetField resolves the column from
    ''' its MyFields slot and its name, and GetInteger or SetInteger converts the value. NumPat is
    ''' one of the three key columns, so changing it changes which row a later key lookup finds.
    ''' </summary>
    Public Overridable Property NumPat_ItensRevPat As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPat_ItensRevPat, "NumPat_ItensRevPat"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPat_ItensRevPat, "NumPat_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Key column, listed first in GetPrimaryKeyFields. It is read and written with the same
    ''' integer helpers as NumPat.
    ''' </summary>
    Public Overridable Property CodRevGer_ItensRevPat As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodRevGer_ItensRevPat, "CodRevGer_ItensRevPat"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodRevGer_ItensRevPat, "CodRevGer_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Text column. Its parameter is declared VarChar of size 10, and ValidaDadosNotNull rejects an
    ''' Info whose value for it is Nothing.
    ''' </summary>
    Public Overridable Property CodIns_ItensRevPat As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodIns_ItensRevPat, "CodIns_ItensRevPat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodIns_ItensRevPat, "CodIns_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer quantity column. Nothing in this class checks it for range or sign.
    ''' </summary>
    Public Overridable Property Quantidade_ItensRevPat As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Quantidade_ItensRevPat, "Quantidade_ItensRevPat"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Quantidade_ItensRevPat, "Quantidade_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Text column whose parameter is VarChar of size 5. ValidaDadosNotNull rejects Nothing here.
    ''' </summary>
    Public Overridable Property CodUn_ItensRevPat As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodUn_ItensRevPat, "CodUn_ItensRevPat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodUn_ItensRevPat, "CodUn_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Uses the Byte helpers to match the TinyInt parameter, so the property holds 0 through 255. A
    ''' wider value cannot be assigned through this typed setter.
    ''' </summary>
    Public Overridable Property Tarefa_ItensRevPat As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tarefa_ItensRevPat, "Tarefa_ItensRevPat"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tarefa_ItensRevPat, "Tarefa_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column read and written like the others. It has no checks in ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property CodSubGrPat_ItensRevPat As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodSubGrPat_ItensRevPat, "CodSubGrPat_ItensRevPat"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodSubGrPat_ItensRevPat, "CodSubGrPat_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Date column. ValidaDadosNotNull rejects an Info whose date equals the midnight value it
    ''' compares against.
    ''' </summary>
    Public Overridable Property DataAlt_ItensRevPat As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_ItensRevPat, "DataAlt_ItensRevPat"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_ItensRevPat, "DataAlt_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Text column whose parameter is VarChar of size 8. ValidaDadosNotNull rejects Nothing here.
    ''' </summary>
    Public Overridable Property UsrAlt_ItensRevPat As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ItensRevPat, "UsrAlt_ItensRevPat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_ItensRevPat, "UsrAlt_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Third key column, last in GetPrimaryKeyFields. Together with CodRevGer and NumPat it
    ''' identifies one row for find and delete.
    ''' </summary>
    Public Overridable Property NumSeq_ItensRevPat As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumSeq_ItensRevPat, "NumSeq_ItensRevPat"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumSeq_ItensRevPat, "NumSeq_ItensRevPat"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The s_ properties give a text view of each column. A null column reads as an empty string,
    ''' and an empty string written here sets the column to null. For example, setting "" nulls
    ''' NumPat, while setting "15" goes through SetIntegerAsString and then the typed setter.
    ''' </summary>
    Public Overridable Property s_NumPat_ItensRevPat As [String]
        Get
            ' The null check runs before any conversion, so a null column never reaches
            ' GetIntegerAsString.
            If MyBase.IsColumnNull(ColumnNames.NumPat_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPat_ItensRevPat, "NumPat_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            ' VB's = on strings treats Nothing as equal to "", so assigning Nothing also nulls the
            ' column instead of failing.
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPat_ItensRevPat)
            Else
                ' Goes through the typed property rather than writing the field directly, so the
                ' same GetField and SetInteger path is used as for integer writes.
                Me.NumPat_ItensRevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of the CodRevGer key. "" or Nothing sets the key column to null, which
    ''' GetWherePrimaryKey-based lookups would then see.
    ''' </summary>
    Public Overridable Property s_CodRevGer_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.CodRevGer_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodRevGer_ItensRevPat, "CodRevGer_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            ' An empty string means null here too. Any other text is handed to SetIntegerAsString,
            ' whose handling of non-numeric text decides what happens.
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodRevGer_ItensRevPat)
            Else
                Me.CodRevGer_ItensRevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For text columns the AsString helpers pass the string through rather than format a number.
    ''' The empty string is still turned into null, so "" itself cannot be stored through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_CodIns_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.CodIns_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIns_ItensRevPat, "CodIns_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            ' Because "" maps to null, an Info copied later through GetInfoData gets whatever the
            ' typed getter returns for a null text column, not "".
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodIns_ItensRevPat)
            Else
                Me.CodIns_ItensRevPat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of the quantity. An empty value becomes null rather than zero.
    ''' </summary>
    Public Overridable Property s_Quantidade_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.Quantidade_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Quantidade_ItensRevPat, "Quantidade_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Quantidade_ItensRevPat)
            Else
                Me.Quantidade_ItensRevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of the unit column. As with the other text columns, "" becomes null.
    ''' </summary>
    Public Overridable Property s_CodUn_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.CodUn_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodUn_ItensRevPat, "CodUn_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodUn_ItensRevPat)
            Else
                Me.CodUn_ItensRevPat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Byte column shown as text. Non-empty input is converted by SetByteAsString before the Byte
    ''' setter, so text outside 0 to 255 cannot end up stored as a byte.
    ''' </summary>
    Public Overridable Property s_Tarefa_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.Tarefa_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tarefa_ItensRevPat, "Tarefa_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tarefa_ItensRevPat)
            Else
                Me.Tarefa_ItensRevPat = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of CodSubGrPat, with the same null and empty-string mapping.
    ''' </summary>
    Public Overridable Property s_CodSubGrPat_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.CodSubGrPat_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodSubGrPat_ItensRevPat, "CodSubGrPat_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodSubGrPat_ItensRevPat)
            Else
                Me.CodSubGrPat_ItensRevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date column shown as text. The conversion is done by GetDateTimeAsString and
    ''' SetDateTimeAsString, so the text format is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataAlt_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_ItensRevPat, "DataAlt_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_ItensRevPat)
            Else
                Me.DataAlt_ItensRevPat = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of UsrAlt. An empty string becomes null even though ValidaDadosNotNull expects a
    ''' value in Info objects.
    ''' </summary>
    Public Overridable Property s_UsrAlt_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ItensRevPat, "UsrAlt_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_ItensRevPat)
            Else
                Me.UsrAlt_ItensRevPat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text view of the NumSeq key, with the same null mapping as the other key views.
    ''' </summary>
    Public Overridable Property s_NumSeq_ItensRevPat As [String]
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSeq_ItensRevPat) Then
                Return [String].Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumSeq_ItensRevPat, "NumSeq_ItensRevPat"))
            End If
        End Get
        Set(ByVal Value As [String])
            If [String].Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumSeq_ItensRevPat)
            Else
                Me.NumSeq_ItensRevPat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
#Region "Querying - WhereClause, AggregateClause and JoinClause"

    ''' <summary>
    ''' Creates the WhereClause bound to this entity on first read. Later reads return it together
    ''' with any parameters it has already registered.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Creates the AggregateClause bound to this entity on first read, then reuses it, the same way
    ''' Where does.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds INSERT INTO [table] (columns) VALUES (?,...) from the parameters CreateParameters
    ''' appends. Column order and placeholder order both follow the parameter collection, so the
    ''' positional ? placeholders line up with the column list.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim sFields As StringBuilder = New StringBuilder()
        Dim sParams As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appends the ten column parameters in a fixed order. The loop below reads them back in
        ' that order to build both lists.
        Me.CreateParameters(cmd)

        ' Each parameter name loses its "@" and is wrapped in brackets. For example,
        ' @NumPat_ItensRevPat becomes [NumPat_ItensRevPat], and one "?" is added for it.
        For Each parameter As Parameter In cmd.Parameters
            sFields.Append("[")
            sFields.Append(parameter.Name.Replace("@", ""))
            sFields.Append("],")

            sParams.Append("?,")
        Next

        ' ToString(0, Length - 1) cuts off the trailing comma from each list. With the ten
        ' parameters this gives [NumPat_ItensRevPat],...,[NumSeq_ItensRevPat] and ten "?"
        ' separated by commas. This relies on CreateParameters adding at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sFields.ToString(0, sFields.Length - 1), sParams.ToString(0, sParams.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The base GetSQLUpdate builds the UPDATE text from the full parameter collection. The command
    ''' therefore carries all ten columns, keys included.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, and the DELETE is limited to the row the base's
    ''' key condition selects.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.NumPat_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.CodRevGer_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.NumSeq_ItensRevPat)
        ' CriaDeclaracaoParametros writes the declaration prefix as the starting command text. The
        ' DELETE is then appended with +=, so the declarations must come first.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. Both depend on this order, since the insert's
    ''' column list and placeholders are generated from it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.NumPat_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.CodRevGer_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.CodIns_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.Quantidade_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.CodUn_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.Tarefa_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.CodSubGrPat_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.DataAlt_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.UsrAlt_ItensRevPat)
        cmd.Parameters.Append(_ItensRevisaoPatrimonio.Parameters.NumSeq_ItensRevPat)
    End Sub

    ''' <summary>
    ''' Array bound 2 gives three elements. The base uses these names for key lookups, and
    ''' LoadByPrimaryKey and Delete take their key arguments in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(2) {"CodRevGer_ItensRevPat", "NumPat_ItensRevPat", "NumSeq_ItensRevPat"}
    End Function
    ''' <summary>
    ''' Moves the recordset cursor to a zero-based row position by rewinding and stepping forward.
    ''' An index past the end lands on the last row, and zero or a negative index lands on the
    ''' first. For example, with 5 rows, Index 7 rewinds and steps 4 times to the last row, while
    ''' Index 2 steps twice to the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        '--Desenvolvolvido FORA DO PADRÃO
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' Steps RowCount - 1 times. Counting the first row, that reaches the final row.
            For x As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            ' Negative values are clamped here, so they never step backwards.
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' Steps exactly Index times after Rewind. The cost grows with the index because
                ' each call starts again from the first row.
                For x As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' The proxy is registered with Query.SetJoins only when it is created, so joins added through
    ''' it are seen by the query on later loads.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The single validation entry point used by AddNew(info), Insert and Alter. It runs the
    ''' not-null checks, and the rethrow passes their exception on unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo)
        Try
            ValidaDadosNotNull(objItensRevisaoPatrimonioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this first with the three key values. Its body holds no
    ''' statements, so the delete goes ahead with the key as given.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodRevGer_ItensRevPat As Int32, ByVal NumPat_ItensRevPat As Int32, ByVal NumSeq_ItensRevPat As Int32)
    End Sub

    ''' <summary>
    ''' Gathers every missing required field before throwing, so one exception lists them all. For
    ''' example, an Info missing CodIns and UsrAlt produces
    ''' "CodIns_ItensRevPat,UsrAlt_ItensRevPat,", trailing comma included.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo)
        Dim strCampos As String = ""
        Try
            ' The text columns count as missing only when they are Nothing. An empty string passes
            ' this check.
            If objItensRevisaoPatrimonioInfo.CodIns_ItensRevPat Is Nothing Then
                strCampos &= "CodIns_ItensRevPat,"
            End If
            If objItensRevisaoPatrimonioInfo.CodUn_ItensRevPat Is Nothing Then
                strCampos &= "CodUn_ItensRevPat,"
            End If
            ' Any Info whose date equals this midnight value is reported as missing, so a date
            ' left unassigned is caught along with one set to that value.
            If objItensRevisaoPatrimonioInfo.DataAlt_ItensRevPat = CDate("#12:00:00 AM#") Then
                strCampos &= "DataAlt_ItensRevPat,"
            End If
            If objItensRevisaoPatrimonioInfo.UsrAlt_ItensRevPat Is Nothing Then
                strCampos &= "UsrAlt_ItensRevPat,"
            End If
            ' The exception gets an empty first argument and the comma-separated field list as its
            ' second. Nothing is thrown when every check passes.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Puts an Info into the in-memory rows and then copies all ten fields onto the current row. If
    ''' a row with the same key is already loaded, that row is overwritten. Otherwise a new row is
    ''' added, so calling it twice with one key updates one row instead of adding two.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo)
        Try
            ValidaDados(objItensRevisaoPatrimonioInfo)
            ' With no rows loaded there is nothing to search, so the key lookup is skipped and a
            ' row is added straight away.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objItensRevisaoPatrimonioInfo)
                ' After FindByPrimaryKey, EOF on the default view means no row matched the key.
                ' Otherwise the cursor stays on the matching row for the assignments below.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The assignments run after positioning, so they land on the found or newly added row.
            ' The three key columns are written too, which keeps a new row findable by its key.
            Me.NumPat_ItensRevPat = objItensRevisaoPatrimonioInfo.NumPat_ItensRevPat
            Me.CodRevGer_ItensRevPat = objItensRevisaoPatrimonioInfo.CodRevGer_ItensRevPat
            Me.CodIns_ItensRevPat = objItensRevisaoPatrimonioInfo.CodIns_ItensRevPat
            Me.Quantidade_ItensRevPat = objItensRevisaoPatrimonioInfo.Quantidade_ItensRevPat
            Me.CodUn_ItensRevPat = objItensRevisaoPatrimonioInfo.CodUn_ItensRevPat
            Me.Tarefa_ItensRevPat = objItensRevisaoPatrimonioInfo.Tarefa_ItensRevPat
            Me.CodSubGrPat_ItensRevPat = objItensRevisaoPatrimonioInfo.CodSubGrPat_ItensRevPat
            Me.DataAlt_ItensRevPat = objItensRevisaoPatrimonioInfo.DataAlt_ItensRevPat
            Me.UsrAlt_ItensRevPat = objItensRevisaoPatrimonioInfo.UsrAlt_ItensRevPat
            Me.NumSeq_ItensRevPat = objItensRevisaoPatrimonioInfo.NumSeq_ItensRevPat
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the required fields, then passes the Info to the base Insert. Validation failures
    ''' stop the call before the base is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo)
        Try
            ValidaDados(objItensRevisaoPatrimonioInfo)
            MyBase.Insert(objItensRevisaoPatrimonioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter with the full Info, so an update also needs
    ''' the text and date fields filled in.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo)
        Try
            ValidaDados(objItensRevisaoPatrimonioInfo)
            MyBase.Alter(objItensRevisaoPatrimonioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Accepts the key in the order CodRevGer, NumPat, NumSeq, builds an Info carrying only those
    ''' three values, and hands it to Delete(info). ValidaDELETE therefore runs once here and again
    ''' in that overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodRevGer_ItensRevPat As Int32, ByVal NumPat_ItensRevPat As Int32, ByVal NumSeq_ItensRevPat As Int32)
        Try
            ValidaDELETE(CodRevGer_ItensRevPat, NumPat_ItensRevPat, NumSeq_ItensRevPat)
            ' The other seven fields keep their defaults. Only the key fields are read on the
            ' delete path.
            Dim objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo = New ItensRevisaoPatrimonioInfo()
            objItensRevisaoPatrimonioInfo.NumPat_ItensRevPat = NumPat_ItensRevPat
            objItensRevisaoPatrimonioInfo.CodRevGer_ItensRevPat = CodRevGer_ItensRevPat
            objItensRevisaoPatrimonioInfo.NumSeq_ItensRevPat = NumSeq_ItensRevPat
            Delete(objItensRevisaoPatrimonioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base and then removes the same row from the loaded recordset, so the
    ''' in-memory rows match the deletion.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo)
        Dim objItensRevisaoPatrimonio As ItensRevisaoPatrimonio = New ItensRevisaoPatrimonio()
        Try
            ValidaDELETE(objItensRevisaoPatrimonioInfo.CodRevGer_ItensRevPat, objItensRevisaoPatrimonioInfo.NumPat_ItensRevPat, objItensRevisaoPatrimonioInfo.NumSeq_ItensRevPat)
            ' The base Delete receives the caller's Info. The loaded-row cleanup below runs only
            ' if this call returns without throwing.
            MyBase.Delete(objItensRevisaoPatrimonioInfo)
            ' With no rows loaded there is nothing to remove locally, so positioning and filter
            ' handling are skipped.
            If MyBase.RowCount <> 0 Then
                ' Called before the key search moves the cursor. It is paired with
                ' RestaurarPosicaoFiltro below, so the caller's position and filter come back
                ' after the local removal.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfoChave As ItensRevisaoPatrimonioInfo = New ItensRevisaoPatrimonioInfo()
                objInfoChave.NumPat_ItensRevPat = objItensRevisaoPatrimonioInfo.NumPat_ItensRevPat
                objInfoChave.CodRevGer_ItensRevPat = objItensRevisaoPatrimonioInfo.CodRevGer_ItensRevPat
                objInfoChave.NumSeq_ItensRevPat = objItensRevisaoPatrimonioInfo.NumSeq_ItensRevPat
                ' Searches with a fresh Info holding only the key, so the caller's other field
                ' values play no part in the match.
                MyBase.FindByPrimaryKey(objInfoChave)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Removes only the current row, the one FindByPrimaryKey landed on. It is
                    ' skipped when EOF shows no loaded row matched.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change for the current row keeps the deleted row from being
                    ' sent again by a later batch save.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the stored position and filter are
                ' always restored after a store call.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reverse of the copy in AddNew(info): the same ten properties are read from the current row
    ''' into a new Info on every call, so changes made to the returned object do not reach the
    ''' entity.
    ''' </summary>
    Public Function GetInfoData() As ItensRevisaoPatrimonioInfo
        Dim objItensRevisaoPatrimonioInfo As ItensRevisaoPatrimonioInfo = New ItensRevisaoPatrimonioInfo()
        ' The fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the info comes back with default values: Nothing for
        ' strings and zero for numbers and bytes.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objItensRevisaoPatrimonioInfo.NumPat_ItensRevPat = Me.NumPat_ItensRevPat
            objItensRevisaoPatrimonioInfo.CodRevGer_ItensRevPat = Me.CodRevGer_ItensRevPat
            objItensRevisaoPatrimonioInfo.CodIns_ItensRevPat = Me.CodIns_ItensRevPat
            objItensRevisaoPatrimonioInfo.Quantidade_ItensRevPat = Me.Quantidade_ItensRevPat
            objItensRevisaoPatrimonioInfo.CodUn_ItensRevPat = Me.CodUn_ItensRevPat
            objItensRevisaoPatrimonioInfo.Tarefa_ItensRevPat = Me.Tarefa_ItensRevPat
            objItensRevisaoPatrimonioInfo.CodSubGrPat_ItensRevPat = Me.CodSubGrPat_ItensRevPat
            objItensRevisaoPatrimonioInfo.DataAlt_ItensRevPat = Me.DataAlt_ItensRevPat
            objItensRevisaoPatrimonioInfo.UsrAlt_ItensRevPat = Me.UsrAlt_ItensRevPat
            objItensRevisaoPatrimonioInfo.NumSeq_ItensRevPat = Me.NumSeq_ItensRevPat
        End If
        Return objItensRevisaoPatrimonioInfo
    End Function

#Region "Parameters"

    ''' <summary>
    ''' Definitions of the column parameters shared by the load, insert, update and delete commands
    ''' and by the where, aggregate and join clauses. Each getter calls CriaADODBAParameter again
    ''' instead of caching, so each caller receives the result of a fresh call.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' The size argument is 0 for fixed-size types such as Int, TinyInt and DateTime, and gives
        ''' the maximum length for VarChar.
        ''' </summary>
        Public Shared ReadOnly Property NumPat_ItensRevPat As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPat_ItensRevPat", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodRevGer_ItensRevPat As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRevGer_ItensRevPat", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodIns_ItensRevPat As Parameter
            Get
                ' VarChar sized 10. Longer CodIns text goes into the command with this declared
                ' size.
                Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ItensRevPat", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Quantidade_ItensRevPat As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Quantidade_ItensRevPat", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodUn_ItensRevPat As Parameter
            Get
                ' VarChar sized 5, used for CodUn.
                Return UAUADODBUtil.CriaADODBAParameter("@CodUn_ItensRevPat", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Tarefa_ItensRevPat As Parameter
            Get
                ' TinyInt, matching the Byte property and its 0 to 255 range.
                Return UAUADODBUtil.CriaADODBAParameter("@Tarefa_ItensRevPat", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodSubGrPat_ItensRevPat As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodSubGrPat_ItensRevPat", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_ItensRevPat As Parameter
            Get
                ' DateTime parameter used for DataAlt, the same date that ValidaDadosNotNull
                ' checks.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ItensRevPat", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_ItensRevPat As Parameter
            Get
                ' VarChar sized 8, used for UsrAlt.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ItensRevPat", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property NumSeq_ItensRevPat As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_ItensRevPat", SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' ComClass exposes this wrapper to COM. It returns the same strings as the ColumnNames
    ''' constants, which COM clients cannot reach because that class is ComVisible(False).
    ''' </summary>
    <ComClass()>
    Public Class ItensRevisaoPatrimonioColumnNames

        Public ReadOnly Property NumPat_ItensRevPat As String
            Get
                ' Each property forwards to the matching constant, so the two classes cannot fall
                ' out of step as long as only ColumnNames is edited.
                Return ColumnNames.NumPat_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property CodRevGer_ItensRevPat As String
            Get
                Return ColumnNames.CodRevGer_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property CodIns_ItensRevPat As String
            Get
                Return ColumnNames.CodIns_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property Quantidade_ItensRevPat As String
            Get
                Return ColumnNames.Quantidade_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property CodUn_ItensRevPat As String
            Get
                Return ColumnNames.CodUn_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property Tarefa_ItensRevPat As String
            Get
                Return ColumnNames.Tarefa_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property CodSubGrPat_ItensRevPat As String
            Get
                Return ColumnNames.CodSubGrPat_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property DataAlt_ItensRevPat As String
            Get
                Return ColumnNames.DataAlt_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property UsrAlt_ItensRevPat As String
            Get
                Return ColumnNames.UsrAlt_ItensRevPat
            End Get
        End Property
        Public ReadOnly Property NumSeq_ItensRevPat As String
            Get
                Return ColumnNames.NumSeq_ItensRevPat
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column-name constants used by the s_ null checks, the where, aggregate and join tear-offs,
    ''' and the COM wrapper. Renaming a column here changes all of them at once.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const NumPat_ItensRevPat As String = "NumPat_ItensRevPat"
        Public Const CodRevGer_ItensRevPat As String = "CodRevGer_ItensRevPat"
        Public Const CodIns_ItensRevPat As String = "CodIns_ItensRevPat"
        Public Const Quantidade_ItensRevPat As String = "Quantidade_ItensRevPat"
        Public Const CodUn_ItensRevPat As String = "CodUn_ItensRevPat"
        Public Const Tarefa_ItensRevPat As String = "Tarefa_ItensRevPat"
        Public Const CodSubGrPat_ItensRevPat As String = "CodSubGrPat_ItensRevPat"
        Public Const DataAlt_ItensRevPat As String = "DataAlt_ItensRevPat"
        Public Const UsrAlt_ItensRevPat As String = "UsrAlt_ItensRevPat"
        Public Const NumSeq_ItensRevPat As String = "NumSeq_ItensRevPat"
    End Class
#End Region

#Region "MyFields"

    ''' <summary>
    ''' Private holder of per-column Field slots. The typed properties pass these slots to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
        Public Property NumPat_ItensRevPat As Field
        Public Property CodRevGer_ItensRevPat As Field
        Public Property CodIns_ItensRevPat As Field
        Public Property Quantidade_ItensRevPat As Field
        Public Property CodUn_ItensRevPat As Field
        Public Property Tarefa_ItensRevPat As Field
        Public Property CodSubGrPat_ItensRevPat As Field
        Public Property DataAlt_ItensRevPat As Field
        Public Property UsrAlt_ItensRevPat As Field
        Public Property NumSeq_ItensRevPat As Field
    End Class

#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Per-column equality conditions for loads. Each property registers its parameter with the
    ''' entity's Query under QuerySource the first time it is read, then returns the cached
    ''' parameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause
        ''' <summary>
        ''' Keeps the owning entity so the tear-offs can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. The cached properties below call it to build and register
        ''' a parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an EQUAL condition on NumPat, and later reads return that same
        ''' parameter without registering again. Reading TearOff.NumPat_ItensRevPat directly instead
        ''' registers an additional condition on the column each time.
        ''' </summary>
        Public ReadOnly Property NumPat_ItensRevPat As WhereParameter
            Get
                If Me._NumPat_ItensRevPat_W Is Nothing Then
                    Me._NumPat_ItensRevPat_W = TearOff.NumPat_ItensRevPat
                End If
                Return Me._NumPat_ItensRevPat_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for the CodRevGer key column, registered on first read like NumPat.
        ''' </summary>
        Public ReadOnly Property CodRevGer_ItensRevPat As WhereParameter
            Get
                If Me._CodRevGer_ItensRevPat_W Is Nothing Then
                    Me._CodRevGer_ItensRevPat_W = TearOff.CodRevGer_ItensRevPat
                End If
                Return Me._CodRevGer_ItensRevPat_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for CodIns. It is built with the VarChar size-10 parameter, so the
        ''' comparison value uses that parameter's type.
        ''' </summary>
        Public ReadOnly Property CodIns_ItensRevPat As WhereParameter
            Get
                If Me._CodIns_ItensRevPat_W Is Nothing Then
                    Me._CodIns_ItensRevPat_W = TearOff.CodIns_ItensRevPat
                End If
                Return Me._CodIns_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItensRevPat As WhereParameter
            Get
                If Me._Quantidade_ItensRevPat_W Is Nothing Then
                    Me._Quantidade_ItensRevPat_W = TearOff.Quantidade_ItensRevPat
                End If
                Return Me._Quantidade_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property CodUn_ItensRevPat As WhereParameter
            Get
                If Me._CodUn_ItensRevPat_W Is Nothing Then
                    Me._CodUn_ItensRevPat_W = TearOff.CodUn_ItensRevPat
                End If
                Return Me._CodUn_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItensRevPat As WhereParameter
            Get
                If Me._Tarefa_ItensRevPat_W Is Nothing Then
                    Me._Tarefa_ItensRevPat_W = TearOff.Tarefa_ItensRevPat
                End If
                Return Me._Tarefa_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItensRevPat As WhereParameter
            Get
                If Me._CodSubGrPat_ItensRevPat_W Is Nothing Then
                    Me._CodSubGrPat_ItensRevPat_W = TearOff.CodSubGrPat_ItensRevPat
                End If
                Return Me._CodSubGrPat_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensRevPat As WhereParameter
            Get
                If Me._DataAlt_ItensRevPat_W Is Nothing Then
                    Me._DataAlt_ItensRevPat_W = TearOff.DataAlt_ItensRevPat
                End If
                Return Me._DataAlt_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensRevPat As WhereParameter
            Get
                If Me._UsrAlt_ItensRevPat_W Is Nothing Then
                    Me._UsrAlt_ItensRevPat_W = TearOff.UsrAlt_ItensRevPat
                End If
                Return Me._UsrAlt_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_ItensRevPat As WhereParameter
            Get
                If Me._NumSeq_ItensRevPat_W Is Nothing Then
                    Me._NumSeq_ItensRevPat_W = TearOff.NumSeq_ItensRevPat
                End If
                Return Me._NumSeq_ItensRevPat_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all ten cached parameters and flushes the where parameters held by the query. The
        ''' next property read then builds and registers a fresh condition, and conditions
        ''' registered earlier no longer reach the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumPat_ItensRevPat_W = Nothing
            Me._CodRevGer_ItensRevPat_W = Nothing
            Me._CodIns_ItensRevPat_W = Nothing
            Me._Quantidade_ItensRevPat_W = Nothing
            Me._CodUn_ItensRevPat_W = Nothing
            Me._Tarefa_ItensRevPat_W = Nothing
            Me._CodSubGrPat_ItensRevPat_W = Nothing
            Me._DataAlt_ItensRevPat_W = Nothing
            Me._UsrAlt_ItensRevPat_W = Nothing
            Me._NumSeq_ItensRevPat_W = Nothing
            ' The flush must happen together with clearing the caches. If only the caches were
            ' cleared, the next property read would register a second condition beside the old one
            ' still in the query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _NumPat_ItensRevPat_W As WhereParameter = Nothing
        Private _CodRevGer_ItensRevPat_W As WhereParameter = Nothing
        Private _CodIns_ItensRevPat_W As WhereParameter = Nothing
        Private _Quantidade_ItensRevPat_W As WhereParameter = Nothing
        Private _CodUn_ItensRevPat_W As WhereParameter = Nothing
        Private _Tarefa_ItensRevPat_W As WhereParameter = Nothing
        Private _CodSubGrPat_ItensRevPat_W As WhereParameter = Nothing
        Private _DataAlt_ItensRevPat_W As WhereParameter = Nothing
        Private _UsrAlt_ItensRevPat_W As WhereParameter = Nothing
        Private _NumSeq_ItensRevPat_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Builds a new WhereParameter on every read and adds it to the query. The WhereClause
        ''' properties above put a cache in front of it so that one condition per column is the
        ''' usual case.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPat_ItensRevPat() As WhereParameter
                Get
                    ' Every tear-off uses the EQUAL operand, the matching ColumnNames constant,
                    ' and a fresh Parameters definition for the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPat_ItensRevPat, Parameters.NumPat_ItensRevPat, WhereParameter.Operand.EQUAL)
                    ' Registration goes through the owning entity's Query, keyed by QuerySource,
                    ' so conditions apply to this table even when joins are present.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRevGer_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRevGer_ItensRevPat, Parameters.CodRevGer_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_ItensRevPat, Parameters.CodIns_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quantidade_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Quantidade_ItensRevPat, Parameters.Quantidade_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodUn_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_ItensRevPat, Parameters.CodUn_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tarefa_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tarefa_ItensRevPat, Parameters.Tarefa_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodSubGrPat_ItensRevPat, Parameters.CodSubGrPat_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ItensRevPat, Parameters.DataAlt_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ItensRevPat, Parameters.UsrAlt_ItensRevPat, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_ItensRevPat() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_ItensRevPat, Parameters.NumSeq_ItensRevPat, WhereParameter.Operand.EQUAL)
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
    ''' Aggregate counterpart of WhereClause. Properties register an AggregateParameter on first
    ''' read and cache it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
        ''' <summary>
        ''' Keeps the owning entity so the tear-offs can reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause and used by the cached properties below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate on NumPat and later reads return the same object.
        ''' Reading through TearOff directly adds another aggregate on the column each time.
        ''' </summary>
        Public ReadOnly Property NumPat_ItensRevPat() As AggregateParameter
            Get
                If Me._NumPat_ItensRevPat_W Is Nothing Then
                    Me._NumPat_ItensRevPat_W = TearOff.NumPat_ItensRevPat
                End If
                Return Me._NumPat_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property CodRevGer_ItensRevPat() As AggregateParameter
            Get
                If Me._CodRevGer_ItensRevPat_W Is Nothing Then
                    Me._CodRevGer_ItensRevPat_W = TearOff.CodRevGer_ItensRevPat
                End If
                Return Me._CodRevGer_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property CodIns_ItensRevPat() As AggregateParameter
            Get
                If Me._CodIns_ItensRevPat_W Is Nothing Then
                    Me._CodIns_ItensRevPat_W = TearOff.CodIns_ItensRevPat
                End If
                Return Me._CodIns_ItensRevPat_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate on Quantidade, created and registered on first read.
        ''' </summary>
        Public ReadOnly Property Quantidade_ItensRevPat() As AggregateParameter
            Get
                If Me._Quantidade_ItensRevPat_W Is Nothing Then
                    Me._Quantidade_ItensRevPat_W = TearOff.Quantidade_ItensRevPat
                End If
                Return Me._Quantidade_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property CodUn_ItensRevPat() As AggregateParameter
            Get
                If Me._CodUn_ItensRevPat_W Is Nothing Then
                    Me._CodUn_ItensRevPat_W = TearOff.CodUn_ItensRevPat
                End If
                Return Me._CodUn_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItensRevPat() As AggregateParameter
            Get
                If Me._Tarefa_ItensRevPat_W Is Nothing Then
                    Me._Tarefa_ItensRevPat_W = TearOff.Tarefa_ItensRevPat
                End If
                Return Me._Tarefa_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItensRevPat() As AggregateParameter
            Get
                If Me._CodSubGrPat_ItensRevPat_W Is Nothing Then
                    Me._CodSubGrPat_ItensRevPat_W = TearOff.CodSubGrPat_ItensRevPat
                End If
                Return Me._CodSubGrPat_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensRevPat() As AggregateParameter
            Get
                If Me._DataAlt_ItensRevPat_W Is Nothing Then
                    Me._DataAlt_ItensRevPat_W = TearOff.DataAlt_ItensRevPat
                End If
                Return Me._DataAlt_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensRevPat() As AggregateParameter
            Get
                If Me._UsrAlt_ItensRevPat_W Is Nothing Then
                    Me._UsrAlt_ItensRevPat_W = TearOff.UsrAlt_ItensRevPat
                End If
                Return Me._UsrAlt_ItensRevPat_W
            End Get
        End Property

        Public ReadOnly Property NumSeq_ItensRevPat() As AggregateParameter
            Get
                If Me._NumSeq_ItensRevPat_W Is Nothing Then
                    Me._NumSeq_ItensRevPat_W = TearOff.NumSeq_ItensRevPat
                End If
                Return Me._NumSeq_ItensRevPat_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the ten cached aggregates and flushes the query's aggregate list, so the next read
        ''' starts a new aggregate set.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._NumPat_ItensRevPat_W = Nothing
            Me._CodRevGer_ItensRevPat_W = Nothing
            Me._CodIns_ItensRevPat_W = Nothing
            Me._Quantidade_ItensRevPat_W = Nothing
            Me._CodUn_ItensRevPat_W = Nothing
            Me._Tarefa_ItensRevPat_W = Nothing
            Me._CodSubGrPat_ItensRevPat_W = Nothing
            Me._DataAlt_ItensRevPat_W = Nothing
            Me._UsrAlt_ItensRevPat_W = Nothing
            Me._NumSeq_ItensRevPat_W = Nothing
            ' Clearing the caches without this flush would leave the old aggregates in the query
            ' while new reads added more.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _NumPat_ItensRevPat_W As AggregateParameter = Nothing
        Private _CodRevGer_ItensRevPat_W As AggregateParameter = Nothing
        Private _CodIns_ItensRevPat_W As AggregateParameter = Nothing
        Private _Quantidade_ItensRevPat_W As AggregateParameter = Nothing
        Private _CodUn_ItensRevPat_W As AggregateParameter = Nothing
        Private _Tarefa_ItensRevPat_W As AggregateParameter = Nothing
        Private _CodSubGrPat_ItensRevPat_W As AggregateParameter = Nothing
        Private _DataAlt_ItensRevPat_W As AggregateParameter = Nothing
        Private _UsrAlt_ItensRevPat_W As AggregateParameter = Nothing
        Private _NumSeq_ItensRevPat_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Creates and registers a new AggregateParameter on every read. Unlike the where tear-off,
        ''' no QuerySource is passed to the registration.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumPat_ItensRevPat() As AggregateParameter
                Get
                    ' Built from the column name and its parameter definition. No operand is
                    ' involved, unlike the where conditions.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPat_ItensRevPat, Parameters.NumPat_ItensRevPat)
                    ' Added straight to the entity's query. Any aggregate function or alias is
                    ' left to whatever the caller sets on the returned object.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRevGer_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRevGer_ItensRevPat, Parameters.CodRevGer_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIns_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_ItensRevPat, Parameters.CodIns_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quantidade_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quantidade_ItensRevPat, Parameters.Quantidade_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodUn_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_ItensRevPat, Parameters.CodUn_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tarefa_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tarefa_ItensRevPat, Parameters.Tarefa_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSubGrPat_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodSubGrPat_ItensRevPat, Parameters.CodSubGrPat_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ItensRevPat, Parameters.DataAlt_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ItensRevPat, Parameters.UsrAlt_ItensRevPat)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeq_ItensRevPat() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_ItensRevPat, Parameters.NumSeq_ItensRevPat)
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
    ''' Join conditions for one joined table. It wraps a JoinParameter from the entity's join list,
    ''' and its conditions are kept in that parameter's JoinConditions dictionary, keyed by column
    ''' name.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause


        ''' <summary>
        ''' The wrapped JoinParameter holds the real state. Several JoinClause wrappers over one
        ''' parameter therefore see the same conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause over the same JoinParameter. Its properties find or add
        ''' conditions in that parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set through the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Removes every result column added through AddResultColumn on the joined table.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Empties the join condition dictionary and drops the ten cached conditions, so the next
        ''' property read builds a new condition. It is Protected, so only derived join classes can
        ''' call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumPat_ItensRevPat_J = Nothing
            Me._CodRevGer_ItensRevPat_J = Nothing
            Me._CodIns_ItensRevPat_J = Nothing
            Me._Quantidade_ItensRevPat_J = Nothing
            Me._CodUn_ItensRevPat_J = Nothing
            Me._Tarefa_ItensRevPat_J = Nothing
            Me._CodSubGrPat_ItensRevPat_J = Nothing
            Me._DataAlt_ItensRevPat_J = Nothing
            Me._UsrAlt_ItensRevPat_J = Nothing
            Me._NumSeq_ItensRevPat_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
            Dim condition As JoinCondition
            Dim fromkey As String
            ' Passing Nothing means the column belongs to the main table, so no alias qualifies
            ' the key.
            If FromJoinClause Is Nothing Then
                fromkey = ColumnParameter.Name.Replace("@", "")
            Else
                fromkey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition with the same key is returned unchanged. The Operand given in
            ' this call is then not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(fromkey) Then
                condition = Me._joinparameter.JoinConditions(fromkey)
            Else
                ' A new condition gets an empty third argument and Nothing for its last two
                ' arguments, unlike the tear-off conditions, which name the ItensRevisaoPatrimonio
                ' table.
                condition = New JoinCondition(fromkey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item returns a new JoinClause on each access,
        ''' so this cache does not outlive the wrapper, but the tear-off still finds the stored
        ''' condition by key.
        ''' </summary>
        Public ReadOnly Property NumPat_ItensRevPat() As JoinCondition
            Get
                If Me._NumPat_ItensRevPat_J Is Nothing Then
                    Me._NumPat_ItensRevPat_J = TearOff.NumPat_ItensRevPat
                End If
                Return Me._NumPat_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property CodRevGer_ItensRevPat() As JoinCondition
            Get
                If Me._CodRevGer_ItensRevPat_J Is Nothing Then
                    Me._CodRevGer_ItensRevPat_J = TearOff.CodRevGer_ItensRevPat
                End If
                Return Me._CodRevGer_ItensRevPat_J
            End Get
        End Property

        ''' <summary>
        ''' Condition on CodIns in the joined table, found or created through the tear-off.
        ''' </summary>
        Public ReadOnly Property CodIns_ItensRevPat() As JoinCondition
            Get
                If Me._CodIns_ItensRevPat_J Is Nothing Then
                    Me._CodIns_ItensRevPat_J = TearOff.CodIns_ItensRevPat
                End If
                Return Me._CodIns_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property Quantidade_ItensRevPat() As JoinCondition
            Get
                If Me._Quantidade_ItensRevPat_J Is Nothing Then
                    Me._Quantidade_ItensRevPat_J = TearOff.Quantidade_ItensRevPat
                End If
                Return Me._Quantidade_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property CodUn_ItensRevPat() As JoinCondition
            Get
                If Me._CodUn_ItensRevPat_J Is Nothing Then
                    Me._CodUn_ItensRevPat_J = TearOff.CodUn_ItensRevPat
                End If
                Return Me._CodUn_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property Tarefa_ItensRevPat() As JoinCondition
            Get
                If Me._Tarefa_ItensRevPat_J Is Nothing Then
                    Me._Tarefa_ItensRevPat_J = TearOff.Tarefa_ItensRevPat
                End If
                Return Me._Tarefa_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property CodSubGrPat_ItensRevPat() As JoinCondition
            Get
                If Me._CodSubGrPat_ItensRevPat_J Is Nothing Then
                    Me._CodSubGrPat_ItensRevPat_J = TearOff.CodSubGrPat_ItensRevPat
                End If
                Return Me._CodSubGrPat_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_ItensRevPat() As JoinCondition
            Get
                If Me._DataAlt_ItensRevPat_J Is Nothing Then
                    Me._DataAlt_ItensRevPat_J = TearOff.DataAlt_ItensRevPat
                End If
                Return Me._DataAlt_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ItensRevPat() As JoinCondition
            Get
                If Me._UsrAlt_ItensRevPat_J Is Nothing Then
                    Me._UsrAlt_ItensRevPat_J = TearOff.UsrAlt_ItensRevPat
                End If
                Return Me._UsrAlt_ItensRevPat_J
            End Get
        End Property

        Public ReadOnly Property NumSeq_ItensRevPat() As JoinCondition
            Get
                If Me._NumSeq_ItensRevPat_J Is Nothing Then
                    Me._NumSeq_ItensRevPat_J = TearOff.NumSeq_ItensRevPat
                End If
                Return Me._NumSeq_ItensRevPat_J
            End Get
        End Property

        Private _NumPat_ItensRevPat_J As JoinCondition = Nothing
        Private _CodRevGer_ItensRevPat_J As JoinCondition = Nothing
        Private _CodIns_ItensRevPat_J As JoinCondition = Nothing
        Private _Quantidade_ItensRevPat_J As JoinCondition = Nothing
        Private _CodUn_ItensRevPat_J As JoinCondition = Nothing
        Private _Tarefa_ItensRevPat_J As JoinCondition = Nothing
        Private _CodSubGrPat_ItensRevPat_J As JoinCondition = Nothing
        Private _DataAlt_ItensRevPat_J As JoinCondition = Nothing
        Private _UsrAlt_ItensRevPat_J As JoinCondition = Nothing
        Private _NumSeq_ItensRevPat_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up each column's condition in the JoinParameter's dictionary and adds one only if
        ''' none exists. Repeated reads therefore never produce duplicate conditions for a column,
        ''' even across JoinClause wrappers.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumPat_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name. A condition added through AddJoinCondition
                    ' with an aliased key is therefore a separate entry.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPat_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumPat_ItensRevPat)
                    Else
                        ' New conditions use EQUAL and the column's parameter definition, and name
                        ' ItensRevisaoPatrimonio as their table in the last argument.
                        where = New JoinCondition(ColumnNames.NumPat_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.NumPat_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodRevGer_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodRevGer_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodRevGer_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.CodRevGer_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.CodRevGer_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodIns_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodIns_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.CodIns_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.CodIns_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Quantidade_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quantidade_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Quantidade_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.Quantidade_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.Quantidade_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodUn_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodUn_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodUn_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.CodUn_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.CodUn_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tarefa_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tarefa_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Tarefa_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.Tarefa_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.Tarefa_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property CodSubGrPat_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodSubGrPat_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodSubGrPat_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.CodSubGrPat_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.CodSubGrPat_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAlt_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataAlt_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.DataAlt_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.UsrAlt_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumSeq_ItensRevPat() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_ItensRevPat) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumSeq_ItensRevPat)
                    Else
                        where = New JoinCondition(ColumnNames.NumSeq_ItensRevPat, _ItensRevisaoPatrimonio.Parameters.NumSeq_ItensRevPat, "", WhereParameter.Operand.EQUAL, False, Nothing, "ItensRevisaoPatrimonio")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Holds the entity's joins and is passed to Query.SetJoins when Joins is first read. Indexing
    ''' it by alias gives a JoinClause for adding conditions and result columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Overloads the base indexer to return a JoinClause wrapper instead of the raw
        ''' JoinParameter.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every access around the stored JoinParameter, so
                    ' changes made through it go into that shared parameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                ' An alias not in the list gives Nothing rather than an exception, so callers must
                ' check the result before use.
                Return Nothing
            End Get
        End Property
    End Class
#End Region
End Class
