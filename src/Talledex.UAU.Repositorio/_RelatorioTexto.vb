' Maps the RelatorioTexto table onto an entity that loads rows, exposes its eight columns both as
' typed values and as text, and builds insert, update and delete commands from shared ADODB
' parameter definitions. The Parameters class holds one definition per column: CreateParameters
' appends all eight for insert and update, the key load and the delete use the six key ones, and
' the where, aggregate and join builders pass them on to the base Query. Where and Aggregate are
' built once per entity and register a condition with Query the first time each column property is
' read. Their Reset methods clear the local caches and the matching Query list together. Joins
' creates one JoinsProxy per entity and attaches it to Query once, then returns a fresh JoinClause
' wrapper for each alias lookup.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.ComponentModel
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base entity for the RelatorioTexto table. Its key has six columns: two Byte and four Integer.
''' Designer_reltxt and Descricao_reltxt are the only non-key columns. Derived classes get typed
''' column access, parameterised insert, update and delete commands, and the where, aggregate and
''' join builders.
''' </summary>
Public MustInherit Class _RelatorioTexto
Inherits SqlClientEntity

    ''' <summary>
    ''' This runs after the implicit base constructor. QuerySource is set here so it is in place
    ''' before any Load, Where, Aggregate, Joins or command method reads it.
    ''' </summary>
    Public Sub New() 

        ' Every load, command and builder in this class uses QuerySource as the table name.
        Me.QuerySource = "RelatorioTexto"
    End Sub

#Region "AddNew"
    ''' <summary>
    ''' This adds nothing to the base AddNew. Because it is not NotOverridable, derived classes can
    ''' still extend it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region

#Region "LoadAll"
    ''' <summary>
    ''' This reads every row and every column of the table. The Boolean returned is whatever
    ''' LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
     
        ' The table name is joined without brackets here, unlike the key load and the delete,
        ' which write [RelatorioTexto].
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
#End Region

#Region "LoadByPrimaryKey"
    ''' <summary>
    ''' The arguments come in the order of GetPrimaryKeyFields: the two Byte keys, then NumCons,
    ''' NumEcg, NumEtc and Num. The list below is filled in a different order. Each value is tied to
    ''' its parameter by the Add call that pairs them, not by its position.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal IntExtCons_reltxt As Byte, ByVal IntExtEstrut_reltxt As Byte, ByVal NumCons_reltxt As Integer, ByVal NumEcg_reltxt As Integer, ByVal NumEtc_reltxt As Integer, ByVal Num_reltxt As Integer) As Boolean

        ' A ListDictionary keeps insertion order and is keyed here by the Parameter definitions
        ' themselves, so each Add pairs one definition with one key value.
        Dim parametersList As ListDictionary = New ListDictionary()
        Dim whereClausePrimaryKey As String=""

         ' All six key values go into the list. The two Byte keys are passed as Byte and the other
         ' four as Integer, which matches the tinyint and int parameter types.
         parametersList.Add(_RelatorioTexto.Parameters.NumEtc_reltxt, NumEtc_reltxt)
         parametersList.Add(_RelatorioTexto.Parameters.Num_reltxt, Num_reltxt)
         parametersList.Add(_RelatorioTexto.Parameters.NumCons_reltxt, NumCons_reltxt)
         parametersList.Add(_RelatorioTexto.Parameters.NumEcg_reltxt, NumEcg_reltxt)
         ' IntExtCons_reltxt and IntExtEstrut_reltxt are Byte arguments, so callers can only pass
         ' values from 0 to 255, the same range as tinyint.
         parametersList.Add(_RelatorioTexto.Parameters.IntExtCons_reltxt, IntExtCons_reltxt)
         parametersList.Add(_RelatorioTexto.Parameters.IntExtEstrut_reltxt, IntExtEstrut_reltxt)

         ' The text returned by CriaDeclaracaoParametros is placed ahead of the SELECT, so the
         ' list must already hold all six key parameters.
         Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametersList)
         ' whereClausePrimaryKey is still empty at this point, so sql stops at "WHERE ". The key
         ' condition is fetched on the next line and appended inside the LoadFromSql call. If that
         ' order changes, the SELECT has no condition.
         sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClausePrimaryKey 

        whereClausePrimaryKey = MyBase.GetWherePrimaryKey()
        ' The same six-entry list that produced the declarations is passed along with the text as
        ' adCmdText, so the declarations, the SELECT and the key condition go out as one command
        ' text.
        Return MyBase.LoadFromSql(sql + whereClausePrimaryKey, parametersList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region "ColumnNamesCOM"
    ''' <summary>
    ''' Every call on the same entity returns the same RelatorioTextoColumnNames object. The object
    ''' has only read-only literal properties, so sharing it passes no state between callers.
    ''' </summary>
    Public Function ColumnNamesCOM() As RelatorioTextoColumnNames
        ' In an instance method, Static is kept per entity instance. The column-name object is
        ' built on first call and returned afterwards.
        Static objColumnNames As RelatorioTextoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New RelatorioTextoColumnNames()
        End If
        Return objColumnNames
    End Function
#End Region

#Region "Properties"    
    ''' <summary>
    ''' The typed properties read and write the current row. GetField receives both the cached field
    ''' slot and the column name.
    ''' </summary>
    Public Overridable Property NumEtc_reltxt As Integer
        Get
            ' NumEtc_reltxt is one of the six key columns returned by GetPrimaryKeyFields. It is
            ' read as Integer through the base getter.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_reltxt, ColumnNames.NumEtc_reltxt))
        End Get
        Set
           ' The setter makes the same GetField call as the getter, so reads and writes of this
           ' column go through the same slot and column name.
           MyBase.SetInteger(MyBase.GetField(fields.NumEtc_reltxt, ColumnNames.NumEtc_reltxt), Value)
        End Set
    End Property
    Public Overridable Property Num_reltxt As Integer
        Get
            ' Num_reltxt is a key column too, handled exactly like NumEtc_reltxt.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_reltxt, ColumnNames.Num_reltxt))
        End Get
        Set
           MyBase.SetInteger(MyBase.GetField(fields.Num_reltxt, ColumnNames.Num_reltxt), Value)
        End Set
    End Property
    Public Overridable Property Designer_reltxt As String
        Get
            ' Designer_reltxt is one of the two non-key columns. Its parameter is bound as ntext,
            ' but the property works with a plain String.
            Return MyBase.GetString(MyBase.GetField(fields.Designer_reltxt, ColumnNames.Designer_reltxt))
        End Get
        Set
           MyBase.SetString(MyBase.GetField(fields.Designer_reltxt, ColumnNames.Designer_reltxt), Value)
        End Set
    End Property
    Public Overridable Property NumCons_reltxt As Integer
        Get
            ' NumCons_reltxt is an Integer key column.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCons_reltxt, ColumnNames.NumCons_reltxt))
        End Get
        Set
           MyBase.SetInteger(MyBase.GetField(fields.NumCons_reltxt, ColumnNames.NumCons_reltxt), Value)
        End Set
    End Property
    Public Overridable Property NumEcg_reltxt As Integer
        Get
            ' NumEcg_reltxt is an Integer key column.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEcg_reltxt, ColumnNames.NumEcg_reltxt))
        End Get
        Set
           MyBase.SetInteger(MyBase.GetField(fields.NumEcg_reltxt, ColumnNames.NumEcg_reltxt), Value)
        End Set
    End Property
    Public Overridable Property Descricao_reltxt As String
        Get
            ' Descricao_reltxt is the second non-key column, bound as varchar with size 250. This
            ' getter does no length check of its own.
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_reltxt, ColumnNames.Descricao_reltxt))
        End Get
        Set
           MyBase.SetString(MyBase.GetField(fields.Descricao_reltxt, ColumnNames.Descricao_reltxt), Value)
        End Set
    End Property
    Public Overridable Property IntExtCons_reltxt As Byte
        Get
            ' IntExtCons_reltxt is a tinyint key column, surfaced as Byte, so its values are 0 to
            ' 255.
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtCons_reltxt, ColumnNames.IntExtCons_reltxt))
        End Get
        Set
           MyBase.SetByte(MyBase.GetField(fields.IntExtCons_reltxt, ColumnNames.IntExtCons_reltxt), Value)
        End Set
    End Property
    Public Overridable Property IntExtEstrut_reltxt As Byte
        Get
            ' IntExtEstrut_reltxt is the other tinyint key column, read and written as Byte like
            ' IntExtCons_reltxt.
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_reltxt, ColumnNames.IntExtEstrut_reltxt))
        End Get
        Set
           MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_reltxt, ColumnNames.IntExtEstrut_reltxt), Value)
        End Set
    End Property

    ''' <summary>
    ''' All s_ properties treat a database null and String.Empty the same way. Reading a null gives
    ''' "", and writing "" stores null, so an empty text value can never be saved through these
    ''' properties.
    ''' </summary>
    Public Overridable Property s_NumEtc_reltxt As String
        Get
            ' The null test uses only the column name. The value read below also passes the field
            ' slot.
            If Me.IsColumnNull(ColumnNames.NumEtc_reltxt) Then
                Return String.Empty
            Else
                ' GetIntegerAsString runs only after the null check, so it is never asked to
                ' format a null column.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_reltxt, ColumnNames.NumEtc_reltxt))
            End If
        End Get
        Set
            ' In Visual Basic, the = operator on strings treats Nothing as equal to String.Empty.
            ' Assigning Nothing therefore also sets the column to null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumEtc_reltxt)
            Else
                ' Non-empty text is converted and stored through the typed property, so it follows
                ' the same field lookup as NumEtc_reltxt.
                Me.NumEtc_reltxt = MyBase.SetIntegerAsString(Value)
            End If

            
        End Set
    End Property

    Public Overridable Property s_Num_reltxt As String
        Get
            ' Each s_ getter checks IsColumnNull first, so the typed getter and its conversion are
            ' never reached for a null column.
            If Me.IsColumnNull(ColumnNames.Num_reltxt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_reltxt, ColumnNames.Num_reltxt))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_reltxt)
            Else
                ' For example, "42" is converted by SetIntegerAsString and stored through
                ' Num_reltxt. An empty string never reaches this line.
                Me.Num_reltxt = MyBase.SetIntegerAsString(Value)
            End If

            
        End Set
    End Property

    Public Overridable Property s_Designer_reltxt As String
        Get
            If Me.IsColumnNull(ColumnNames.Designer_reltxt) Then
                Return String.Empty
            Else
                ' For a string column, GetStringAsString supplies the text form. Only the null
                ' case behaves differently, and it returns "" before this call.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Designer_reltxt, ColumnNames.Designer_reltxt))
            End If
        End Get
        Set
            ' Only a value of exactly "" or Nothing is turned into null. A single space does not
            ' pass this test and goes through SetStringAsString instead.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Designer_reltxt)
            Else
                Me.Designer_reltxt = MyBase.SetStringAsString(Value)
            End If

            
        End Set
    End Property

    Public Overridable Property s_NumCons_reltxt As String
        Get
            ' A null NumCons_reltxt and an unset value both read back as "" here. IsColumnNull is
            ' the check this class itself uses to tell the null case apart.
            If Me.IsColumnNull(ColumnNames.NumCons_reltxt) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCons_reltxt, ColumnNames.NumCons_reltxt))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumCons_reltxt)
            Else
                ' Non-empty text such as "7" passes through SetIntegerAsString and then the
                ' Integer setter for NumCons_reltxt.
                Me.NumCons_reltxt = MyBase.SetIntegerAsString(Value)
            End If

            
        End Set
    End Property

    Public Overridable Property s_NumEcg_reltxt As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEcg_reltxt) Then
                Return String.Empty
            Else
                ' As with the other key columns, the text read here is the Integer value formatted
                ' by the base class.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEcg_reltxt, ColumnNames.NumEcg_reltxt))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumEcg_reltxt)
            Else
                ' The typed setter that receives the converted value is NumEcg_reltxt, so any
                ' override of that property also applies to writes made through this text
                ' property.
                Me.NumEcg_reltxt = MyBase.SetIntegerAsString(Value)
            End If

            
        End Set
    End Property

    Public Overridable Property s_Descricao_reltxt As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_reltxt) Then
                Return String.Empty
            Else
                ' The 250-character size of Descricao_reltxt belongs to its parameter definition.
                ' This getter returns whatever text the field holds.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_reltxt, ColumnNames.Descricao_reltxt))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_reltxt)
            Else
                ' Non-empty description text passes through SetStringAsString and then the String
                ' setter for Descricao_reltxt.
                Me.Descricao_reltxt = MyBase.SetStringAsString(Value)
            End If

            
        End Set
    End Property

    Public Overridable Property s_IntExtCons_reltxt As String
        Get
            If Me.IsColumnNull(ColumnNames.IntExtCons_reltxt) Then
                Return String.Empty
            Else
                ' The tinyint value is formatted as text by GetByteAsString, and only after the
                ' null test.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtCons_reltxt, ColumnNames.IntExtCons_reltxt))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.IntExtCons_reltxt)
            Else
                ' SetByteAsString yields a Byte, so no value stored through this path can fall
                ' outside 0 to 255.
                Me.IntExtCons_reltxt = MyBase.SetByteAsString(Value)
            End If

            
        End Set
    End Property

    Public Overridable Property s_IntExtEstrut_reltxt As String
        Get
            If Me.IsColumnNull(ColumnNames.IntExtEstrut_reltxt) Then
                Return String.Empty
            Else
                ' IntExtEstrut_reltxt follows the same pattern as IntExtCons_reltxt: null gives
                ' "", and anything else is formatted from the Byte value.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_reltxt, ColumnNames.IntExtEstrut_reltxt))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.IntExtEstrut_reltxt)
            Else
                ' The converted Byte goes through the typed IntExtEstrut_reltxt setter and the
                ' same field slot.
                Me.IntExtEstrut_reltxt = MyBase.SetByteAsString(Value)
            End If

            
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause is created on first use and kept for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' The WhereClause is given Me, so every condition it builds is registered on this
            ' entity's Query under this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' This stays Nothing until Where is first read. Nothing in this class sets it back.
    ''' </summary>
    Private _whereClause as WhereClause = Nothing

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' One AggregateClause is created on first use and kept for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' The AggregateClause is given this entity, so AggregateClauseReset flushes this
            ' entity's Query and no other.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' This stays Nothing until Aggregate is first read, and the same instance is then kept.
    ''' </summary>
    Private _aggregateClause as AggregateClause = Nothing

#End Region

#Region "Updateable"
    ''' <summary>
    ''' This method only appends parameter definitions and builds the command text. No row value is
    ''' read here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' The two builders grow in step, with one bracketed column name and one ? placeholder per
        ' parameter.
        Dim strInsertText as New StringBuilder
        Dim strInsertParameters as New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        ' CreateParameters always appends eight parameters, so both lists are never empty when the
        ' trailing comma is trimmed.
        Me.CreateParameters(cmd)

        Dim param as UAUADODB.Parameter
        ' The loop walks cmd.Parameters in append order, so the column list follows
        ' CreateParameters exactly.
        For Each param In cmd.Parameters
            strInsertText.Append("[")
            ' The parameter name without "@" is the column name. For example, "@Designer_reltxt"
            ' becomes "[Designer_reltxt]".
            strInsertText.Append(param.Name.Replace("@", ""))
            strInsertText.Append("],")
            ' ? is a positional placeholder in ADODB text commands. Names are not matched, so
            ' order alone links each value to its column.
            strInsertParameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With two parameters,
        ' "[NumEtc_reltxt],[Num_reltxt]," becomes "[NumEtc_reltxt],[Num_reltxt]", and "?,?,"
        ' becomes "?,?". The placeholders are positional, so the column order must match the order
        ' of the parameters in cmd.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsertText.ToString(0,strInsertText.Length - 1), strInsertParameters.ToString(0,strInsertParameters.Length - 1))

        ' For this table the finished text is INSERT INTO [RelatorioTexto]
        ' ([NumEtc_reltxt],[Num_reltxt],[Designer_reltxt],[NumCons_reltxt],[NumEcg_reltxt],[Descricao_reltxt],[IntExtCons_reltxt],[IntExtEstrut_reltxt])
        ' VALUES (?,?,?,?,?,?,?,?), followed by two spaces.
        Return cmd
    End Function

    ''' <summary>
    ''' The update uses the same eight definitions, in the same order as the insert. The SQL text is
    ''' left entirely to GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' The update text is built from all eight parameters, key columns included.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function	

    ''' <summary>
    ''' This builds one text command that holds the key parameter declarations followed by a DELETE
    ''' limited by the base primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim wherePrimaryKeySQL As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the six key columns are sent. Designer_reltxt and Descricao_reltxt play no part in
        ' a delete.
        cmd.Parameters.Append(_RelatorioTexto.Parameters.NumEtc_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.Num_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.NumCons_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.NumEcg_reltxt)
        ' The two tinyint keys are appended last here, as in LoadByPrimaryKey, while
        ' GetPrimaryKeyFields lists them first.
        cmd.Parameters.Append(_RelatorioTexto.Parameters.IntExtCons_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.IntExtEstrut_reltxt)

        ' The six key parameters are appended first because CriaDeclaracaoParametros reads them
        ' from cmd. Its text goes before the DELETE in one command.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The brackets quote the table name, as in LoadByPrimaryKey. The key condition text is
        ' fetched again each time a delete command is built.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey() 
        
        Return cmd
    End Function
	
    ''' <summary>
    ''' This sets the parameter order for insert and update. The column list in GetInsertCommand
    ''' follows this order, so adding a column here also adds it to the INSERT.
    ''' </summary>
    Private Sub CreateParameters(cmd as UAUADODB.Command)
        ' NumEtc_reltxt and Num_reltxt come first, then keys and non-keys alternate:
        ' Designer_reltxt is third and Descricao_reltxt is sixth in the INSERT column list.
        cmd.Parameters.Append(_RelatorioTexto.Parameters.NumEtc_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.Num_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.Designer_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.NumCons_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.NumEcg_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.Descricao_reltxt)
        ' There are eight appends in all. GetInsertCommand needs at least one, because it trims
        ' one character from each builder.
        cmd.Parameters.Append(_RelatorioTexto.Parameters.IntExtCons_reltxt)
        cmd.Parameters.Append(_RelatorioTexto.Parameters.IntExtEstrut_reltxt)

    End Sub
	
    ''' <summary>
    ''' A new array is returned on each call, so a caller that changes it does not affect later
    ''' calls.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
            ' These are the six key columns. LoadByPrimaryKey, GetDeleteCommand and both Delete
            ' overloads each supply values for exactly these six.
            Return New String() {"IntExtCons_reltxt","IntExtEstrut_reltxt","NumCons_reltxt","NumEcg_reltxt","NumEtc_reltxt","Num_reltxt"} 
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' These are shared parameter definitions with names, types and sizes. They are used by the
    ''' commands, the key lookup and every where, aggregate and join builder.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class Parameters 

        ''' <summary>
        ''' Each read makes a new CriaADODBAParameter call with the same name, type and size.
        ''' </summary>
        Public Shared ReadOnly Property NumEtc_reltxt As UAUADODB.Parameter
            Get
                ' The int and tinyint types are fixed width, so their size is 0.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEtc_reltxt", System.Data.SqlDbType.int, 0)
            End Get
        End Property
        ''' <summary>
        ''' The parameter name is the column name with @ in front. GetInsertCommand and
        ''' AddJoinCondition strip the @ to get the column back, so names here must match the real
        ''' column names.
        ''' </summary>
        Public Shared ReadOnly Property Num_reltxt As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_reltxt", System.Data.SqlDbType.int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Designer_reltxt As UAUADODB.Parameter
            Get
                ' The size 1073741823 is the ntext maximum in characters, so Designer_reltxt is
                ' passed without a practical length cap.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Designer_reltxt", System.Data.SqlDbType.ntext, 1073741823)
            End Get
        End Property
        ''' <summary>
        ''' NumCons_reltxt is an int key, with size 0 like the other fixed-width definitions.
        ''' </summary>
        Public Shared ReadOnly Property NumCons_reltxt As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCons_reltxt", System.Data.SqlDbType.int, 0)
            End Get
        End Property
        ''' <summary>
        ''' NumEcg_reltxt is an int key, defined the same way as NumCons_reltxt.
        ''' </summary>
        Public Shared ReadOnly Property NumEcg_reltxt As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEcg_reltxt", System.Data.SqlDbType.int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_reltxt As UAUADODB.Parameter
            Get
                ' Descricao_reltxt is sized to 250 characters as varchar.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_reltxt", System.Data.SqlDbType.varchar, 250)
            End Get
        End Property
        ''' <summary>
        ''' tinyint matches the Byte type of the IntExtCons_reltxt property and the Byte argument of
        ''' LoadByPrimaryKey.
        ''' </summary>
        Public Shared ReadOnly Property IntExtCons_reltxt As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntExtCons_reltxt", System.Data.SqlDbType.tinyint, 0)
            End Get
        End Property
        ''' <summary>
        ''' IntExtEstrut_reltxt uses the same tinyint definition pattern as IntExtCons_reltxt.
        ''' </summary>
        Public Shared ReadOnly Property IntExtEstrut_reltxt As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_reltxt", System.Data.SqlDbType.tinyint, 0)
            End Get
        End Property
    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' This class returns the same text as the ColumnNames constants. It is marked ComClass, while
    ''' ColumnNames is hidden from COM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class RelatorioTextoColumnNames

        ''' <summary>
        ''' Each property returns the same literal as the ColumnNames constant of the same name, so
        ''' a renamed column must be changed in both classes.
        ''' </summary>
        Public ReadOnly Property NumEtc_reltxt As String
            Get
                Return "NumEtc_reltxt"
            End Get
        End Property
        Public ReadOnly Property Num_reltxt As String
            Get
                Return "Num_reltxt"
            End Get
        End Property
        ''' <summary>
        ''' The text columns are listed here alongside the keys, and the order matches
        ''' CreateParameters.
        ''' </summary>
        Public ReadOnly Property Designer_reltxt As String
            Get
                Return "Designer_reltxt"
            End Get
        End Property
        Public ReadOnly Property NumCons_reltxt As String
            Get
                Return "NumCons_reltxt"
            End Get
        End Property
        Public ReadOnly Property NumEcg_reltxt As String
            Get
                Return "NumEcg_reltxt"
            End Get
        End Property
        Public ReadOnly Property Descricao_reltxt As String
            Get
                Return "Descricao_reltxt"
            End Get
        End Property
        ''' <summary>
        ''' The Byte key columns appear here as plain names too. Nothing in this class gives their
        ''' type.
        ''' </summary>
        Public ReadOnly Property IntExtCons_reltxt As String
            Get
                Return "IntExtCons_reltxt"
            End Get
        End Property
        Public ReadOnly Property IntExtEstrut_reltxt As String
            Get
                Return "IntExtEstrut_reltxt"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants are compiled into the code that uses them, so changing a value here needs a
    ''' rebuild of every assembly that reads it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class ColumnNames
        Public Const NumEtc_reltxt As String = "NumEtc_reltxt"
        Public Const Num_reltxt As String = "Num_reltxt"
        Public Const Designer_reltxt As String = "Designer_reltxt"
        Public Const NumCons_reltxt As String = "NumCons_reltxt"
        Public Const NumEcg_reltxt As String = "NumEcg_reltxt"
        Public Const Descricao_reltxt As String = "Descricao_reltxt"
        Public Const IntExtCons_reltxt As String = "IntExtCons_reltxt"
        Public Const IntExtEstrut_reltxt As String = "IntExtEstrut_reltxt"

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' This holds one field slot per column. The slots are passed to GetField with the column name.
    ''' </summary>
    Private  class MyFields

        ''' <summary>
        ''' Each slot starts as Nothing. This class never assigns one and only passes them to
        ''' GetField.
        ''' </summary>
        Public Property NumEtc_reltxt As UAUADODB.Field
        Public Property Num_reltxt As UAUADODB.Field
        Public Property Designer_reltxt As UAUADODB.Field
        Public Property NumCons_reltxt As UAUADODB.Field
        Public Property NumEcg_reltxt As UAUADODB.Field
        Public Property Descricao_reltxt As UAUADODB.Field
        Public Property IntExtCons_reltxt As UAUADODB.Field
        Public Property IntExtEstrut_reltxt As UAUADODB.Field

    End Class 
    ''' <summary>
    ''' One MyFields is created with each entity, so slots are never shared between instances.
    ''' </summary>
    Private fields As New MyFields()
#End Region		

#Region "WhereClause"
    ''' <summary>
    ''' This holds the entity and a TearOff built on demand. The column properties here cache their
    ''' conditions, while the TearOff properties do not.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class WhereClause

        ''' <summary>
        ''' The entity is typed as BusinessEntity, so only its Query and QuerySource are used here.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Each WhereClause builds one TearOffWhereParameter, on first use.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub
		
        
            ''' <summary>
            ''' Every read adds a new Equal condition to the query. Reading the same TearOff
            ''' property twice adds two where parameters for the column.
            ''' </summary>
            Public ReadOnly Property NumEtc_reltxt() As WhereParameter
                Get
                    ' The condition is built from the column name, its parameter definition and
                    ' Equal as the starting operand.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEtc_reltxt, _RelatorioTexto.Parameters.NumEtc_reltxt, WhereParameter.Operand.Equal)
                    ' The condition is registered while the property is being read, before the
                    ' caller can set any value on the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Num_reltxt() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_reltxt, _RelatorioTexto.Parameters.Num_reltxt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Designer_reltxt() As WhereParameter
                Get
                    ' Designer_reltxt conditions carry the ntext definition, because they use the
                    ' same Parameters entry as the commands.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Designer_reltxt, _RelatorioTexto.Parameters.Designer_reltxt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumCons_reltxt() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCons_reltxt, _RelatorioTexto.Parameters.NumCons_reltxt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumEcg_reltxt() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEcg_reltxt, _RelatorioTexto.Parameters.NumEcg_reltxt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Descricao_reltxt() As WhereParameter
                Get
                    ' Descricao_reltxt conditions carry the varchar 250 definition from
                    ' Parameters.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_reltxt, _RelatorioTexto.Parameters.Descricao_reltxt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property IntExtCons_reltxt() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_reltxt, _RelatorioTexto.Parameters.IntExtCons_reltxt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_reltxt() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_reltxt, _RelatorioTexto.Parameters.IntExtEstrut_reltxt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class


        ''' <summary>
        ''' Each column property is cached after first use, so repeated reads add its condition only
        ''' once until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property NumEtc_reltxt() As WhereParameter 
            Get
                ' For example, if Where.NumEtc_reltxt is read twice, the first read calls TearOff
                ' and adds one condition, and the second finds the cache set and adds none.
                If _NumEtc_reltxt_W Is Nothing Then
                    _NumEtc_reltxt_W = TearOff.NumEtc_reltxt
                End If
                Return _NumEtc_reltxt_W
            End Get
        End Property

        Public ReadOnly Property Num_reltxt() As WhereParameter 
            Get
                If _Num_reltxt_W Is Nothing Then
                    _Num_reltxt_W = TearOff.Num_reltxt
                End If
                Return _Num_reltxt_W
            End Get
        End Property

        Public ReadOnly Property Designer_reltxt() As WhereParameter 
            Get
                If _Designer_reltxt_W Is Nothing Then
                    _Designer_reltxt_W = TearOff.Designer_reltxt
                End If
                Return _Designer_reltxt_W
            End Get
        End Property

        Public ReadOnly Property NumCons_reltxt() As WhereParameter 
            Get
                If _NumCons_reltxt_W Is Nothing Then
                    _NumCons_reltxt_W = TearOff.NumCons_reltxt
                End If
                Return _NumCons_reltxt_W
            End Get
        End Property

        Public ReadOnly Property NumEcg_reltxt() As WhereParameter 
            Get
                If _NumEcg_reltxt_W Is Nothing Then
                    _NumEcg_reltxt_W = TearOff.NumEcg_reltxt
                End If
                Return _NumEcg_reltxt_W
            End Get
        End Property

        Public ReadOnly Property Descricao_reltxt() As WhereParameter 
            Get
                If _Descricao_reltxt_W Is Nothing Then
                    _Descricao_reltxt_W = TearOff.Descricao_reltxt
                End If
                Return _Descricao_reltxt_W
            End Get
        End Property

        Public ReadOnly Property IntExtCons_reltxt() As WhereParameter 
            Get
                If _IntExtCons_reltxt_W Is Nothing Then
                    _IntExtCons_reltxt_W = TearOff.IntExtCons_reltxt
                End If
                Return _IntExtCons_reltxt_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_reltxt() As WhereParameter 
            Get
                If _IntExtEstrut_reltxt_W Is Nothing Then
                    _IntExtEstrut_reltxt_W = TearOff.IntExtEstrut_reltxt
                End If
                Return _IntExtEstrut_reltxt_W
            End Get
        End Property


        ''' <summary>
        ''' These caches are set on first read and cleared only by WhereClauseReset.
        ''' </summary>
        Private _NumEtc_reltxt_W As WhereParameter = Nothing
        Private _Num_reltxt_W As WhereParameter = Nothing
        Private _Designer_reltxt_W As WhereParameter = Nothing
        Private _NumCons_reltxt_W As WhereParameter = Nothing
        Private _NumEcg_reltxt_W As WhereParameter = Nothing
        Private _Descricao_reltxt_W As WhereParameter = Nothing
        Private _IntExtCons_reltxt_W As WhereParameter = Nothing
        Private _IntExtEstrut_reltxt_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches are cleared together with the query's where parameters. Clearing only one of
        ''' them leaves cached objects that no longer belong to the query, or conditions that can no
        ''' longer be reached.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumEtc_reltxt_W = Nothing
        _Num_reltxt_W = Nothing
        _Designer_reltxt_W = Nothing
        _NumCons_reltxt_W = Nothing
        _NumEcg_reltxt_W = Nothing
        _Descricao_reltxt_W = Nothing
        _IntExtCons_reltxt_W = Nothing
        _IntExtEstrut_reltxt_W = Nothing
            ' The caches are cleared first and then Query is flushed, so both end up empty and the
            ' next column read adds a fresh condition.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' This is the owning entity, set in the constructor and never changed.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' This works like WhereClause but registers AggregateParameter objects, which are built
    ''' without an operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        
            ''' <summary>
            ''' Every read adds a new aggregate parameter to the query. The cached properties of
            ''' AggregateClause add it once.
            ''' </summary>
            Public ReadOnly Property NumEtc_reltxt() As AggregateParameter
                Get
                    ' The aggregate is built from the column name and its parameter definition
                    ' only.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_reltxt, _RelatorioTexto.Parameters.NumEtc_reltxt)
                    ' Unlike the where builder, AddAggregateParameter is not given QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Num_reltxt() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_reltxt, _RelatorioTexto.Parameters.Num_reltxt)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Designer_reltxt() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Designer_reltxt, _RelatorioTexto.Parameters.Designer_reltxt)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumCons_reltxt() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_reltxt, _RelatorioTexto.Parameters.NumCons_reltxt)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumEcg_reltxt() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_reltxt, _RelatorioTexto.Parameters.NumEcg_reltxt)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Descricao_reltxt() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_reltxt, _RelatorioTexto.Parameters.Descricao_reltxt)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property IntExtCons_reltxt() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_reltxt, _RelatorioTexto.Parameters.IntExtCons_reltxt)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_reltxt() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_reltxt, _RelatorioTexto.Parameters.IntExtEstrut_reltxt)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Private _clause as AggregateClause
        End Class


        Public ReadOnly Property NumEtc_reltxt() As AggregateParameter 
            Get
                ' The first read adds one aggregate to Query through TearOff. Later reads reuse it
                ' until AggregateClauseReset.
                If _NumEtc_reltxt_W Is Nothing Then
                    _NumEtc_reltxt_W = TearOff.NumEtc_reltxt
                End If
                Return _NumEtc_reltxt_W
            End Get
        End Property

        Public ReadOnly Property Num_reltxt() As AggregateParameter 
            Get
                If _Num_reltxt_W Is Nothing Then
                    _Num_reltxt_W = TearOff.Num_reltxt
                End If
                Return _Num_reltxt_W
            End Get
        End Property

        Public ReadOnly Property Designer_reltxt() As AggregateParameter 
            Get
                If _Designer_reltxt_W Is Nothing Then
                    _Designer_reltxt_W = TearOff.Designer_reltxt
                End If
                Return _Designer_reltxt_W
            End Get
        End Property

        Public ReadOnly Property NumCons_reltxt() As AggregateParameter 
            Get
                If _NumCons_reltxt_W Is Nothing Then
                    _NumCons_reltxt_W = TearOff.NumCons_reltxt
                End If
                Return _NumCons_reltxt_W
            End Get
        End Property

        Public ReadOnly Property NumEcg_reltxt() As AggregateParameter 
            Get
                If _NumEcg_reltxt_W Is Nothing Then
                    _NumEcg_reltxt_W = TearOff.NumEcg_reltxt
                End If
                Return _NumEcg_reltxt_W
            End Get
        End Property

        Public ReadOnly Property Descricao_reltxt() As AggregateParameter 
            Get
                If _Descricao_reltxt_W Is Nothing Then
                    _Descricao_reltxt_W = TearOff.Descricao_reltxt
                End If
                Return _Descricao_reltxt_W
            End Get
        End Property

        Public ReadOnly Property IntExtCons_reltxt() As AggregateParameter 
            Get
                If _IntExtCons_reltxt_W Is Nothing Then
                    _IntExtCons_reltxt_W = TearOff.IntExtCons_reltxt
                End If
                Return _IntExtCons_reltxt_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_reltxt() As AggregateParameter 
            Get
                If _IntExtEstrut_reltxt_W Is Nothing Then
                    _IntExtEstrut_reltxt_W = TearOff.IntExtEstrut_reltxt
                End If
                Return _IntExtEstrut_reltxt_W
            End Get
        End Property


        Private _NumEtc_reltxt_W As AggregateParameter = Nothing
        Private _Num_reltxt_W As AggregateParameter = Nothing
        Private _Designer_reltxt_W As AggregateParameter = Nothing
        Private _NumCons_reltxt_W As AggregateParameter = Nothing
        Private _NumEcg_reltxt_W As AggregateParameter = Nothing
        Private _Descricao_reltxt_W As AggregateParameter = Nothing
        Private _IntExtCons_reltxt_W As AggregateParameter = Nothing
        Private _IntExtEstrut_reltxt_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, the cached parameters and the query's aggregate list are
        ''' cleared together.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumEtc_reltxt_W = Nothing
        _Num_reltxt_W = Nothing
        _Designer_reltxt_W = Nothing
        _NumCons_reltxt_W = Nothing
        _NumEcg_reltxt_W = Nothing
        _Descricao_reltxt_W = Nothing
        _IntExtCons_reltxt_W = Nothing
        _IntExtEstrut_reltxt_W = Nothing
            ' Query's aggregate list is flushed after all eight caches are cleared.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region	
	
    ''' <summary>
    ''' This positions the cursor by counting MoveNext calls from the first row. With RowCount = 3,
    ''' Index = 2 lands on the third row, Index &lt;= 0 lands on the first row, and Index = 5 moves
    ''' to the last row.
    ''' </summary>
    Public Sub Item(Index as Integer)
        ' Any index at or past RowCount ends on the last row.
        If Index >= Me.RowCount then
            Me.Rewind()
            ' An upper bound of RowCount - 2 gives RowCount - 1 moves, which is how many it takes
            ' to get from the first row to the last. With RowCount = 0, Index = 0 takes this
            ' branch, and the loop from 0 to -2 runs no times.
            For i as Integer = 0 to Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Index is below RowCount in this branch.
            if index <= 0
                me.Rewind()
            Else
                me.Rewind()
                ' An upper bound of Index - 1 gives exactly Index moves, so Index = 1 moves once,
                ' to the second row.
                For i as Integer = 0 to index - 1
                    me.MoveNext()
                Next
            end if
        End If
    End Sub
	
#Region "Join Sql"	
    ''' <summary>
    ''' This wraps one JoinParameter and exposes its conditions by column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class JoinClause
        ''' <summary>
        ''' This wraps a JoinParameter taken from the Joins list. Conditions and result columns
        ''' added here change that shared JoinParameter.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get               
                If _tearOff Is Nothing Then                    
                    ' The tear-off works on the JoinParameter directly, not on this wrapper.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If                
                Return _tearOff
            End Get
        End Property
          
        <System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffJoinParameter
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumEtc_reltxt() As JoinCondition
                Get
                    ' Join conditions are looked up by column name, so asking for the same column
                    ' again returns the existing condition instead of adding a second one.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.NumEtc_reltxt)
                    Else
                        ' The last argument names RelatorioTexto as the table. AddJoinCondition
                        ' below passes Nothing in that position instead.
                        dim join as JoinCondition = new JoinCondition(ColumnNames.NumEtc_reltxt,_RelatorioTexto.Parameters.NumEtc_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Public ReadOnly Property Num_reltxt() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.Num_reltxt)
                    Else
                        dim join as JoinCondition = new JoinCondition(ColumnNames.Num_reltxt,_RelatorioTexto.Parameters.Num_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Public ReadOnly Property Designer_reltxt() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Designer_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.Designer_reltxt)
                    Else
                        ' Designer_reltxt join conditions carry the ntext definition from
                        ' Parameters.
                        dim join as JoinCondition = new JoinCondition(ColumnNames.Designer_reltxt,_RelatorioTexto.Parameters.Designer_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCons_reltxt() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCons_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.NumCons_reltxt)
                    Else
                        dim join as JoinCondition = new JoinCondition(ColumnNames.NumCons_reltxt,_RelatorioTexto.Parameters.NumCons_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Public ReadOnly Property NumEcg_reltxt() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.NumEcg_reltxt)
                    Else
                        dim join as JoinCondition = new JoinCondition(ColumnNames.NumEcg_reltxt,_RelatorioTexto.Parameters.NumEcg_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Public ReadOnly Property Descricao_reltxt() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.Descricao_reltxt)
                    Else
                        dim join as JoinCondition = new JoinCondition(ColumnNames.Descricao_reltxt,_RelatorioTexto.Parameters.Descricao_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Public ReadOnly Property IntExtCons_reltxt() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.IntExtCons_reltxt)
                    Else
                        dim join as JoinCondition = new JoinCondition(ColumnNames.IntExtCons_reltxt,_RelatorioTexto.Parameters.IntExtCons_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_reltxt() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_reltxt) then
                        Return _clause.JoinConditions(ColumnNames.IntExtEstrut_reltxt)
                    Else
                        dim join as JoinCondition = new JoinCondition(ColumnNames.IntExtEstrut_reltxt,_RelatorioTexto.Parameters.IntExtEstrut_reltxt, "", WhereParameter.Operand.Equal, False, Nothing, "RelatorioTexto")
                        Me._clause.AddJoinCondition(join)
                        return join
                    End If
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    
        ''' <summary>
        ''' Result columns are added to the joined table's list on the shared JoinParameter, not to
        ''' this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
    
        Public Sub ClearResultColumn()
            ' This clears the joined table's result columns on the shared JoinParameter, so every
            ' wrapper for the same alias sees the list empty.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
        ''' <summary>
        ''' This clears the conditions on the shared JoinParameter and sets the cached _J fields of
        ''' this wrapper back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the shared dictionary affects every wrapper for this alias, but only this
            ' wrapper's caches are reset. Another wrapper keeps its cached conditions.
            _joinparameter.JoinConditions.Clear()
            _NumEtc_reltxt_J = Nothing
            _Num_reltxt_J = Nothing
            _Designer_reltxt_J = Nothing
            _NumCons_reltxt_J = Nothing
            _NumEcg_reltxt_J = Nothing
            _Descricao_reltxt_J = Nothing
            _IntExtCons_reltxt_J = Nothing
            _IntExtEstrut_reltxt_J = Nothing
        End Sub
    
        ''' <summary>
        ''' This adds a condition for ColumnParameter, or returns the one already there. The key is
        ''' either the bare column name or the other join's alias and column.
        ''' </summary>
        Public Function AddJoinCondition( FromJoinClause As JoinClause, ColumnParameter as UAUADODB.Parameter ,Optional Operand AS WhereParameter.Operand = WhereParameter.Operand.Equal) As joinCondition
            Dim columnJoin As String
            If FromJoinClause Is Nothing Then
                ' This is the same key the TearOff properties use. With FromJoinClause set to
                ' Nothing and "@Num_reltxt", the key is "Num_reltxt", so a condition made by
                ' TearOff.Num_reltxt is returned here, and the reverse also holds.
                columnJoin = ColumnParameter.Name.Replace("@", "")
            Else
                ' When the condition comes from another join, the key is qualified with that
                ' join's alias. With alias T2 and parameter "@Num_reltxt", the key is
                ' "[T2].[Num_reltxt]". Without one it is just "Num_reltxt".
                columnJoin = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' If a condition already exists under the same key, that condition is returned and
            ' nothing is added.
            if _joinparameter.JoinConditions.ContainsKey(columnJoin) then
                return _joinparameter.JoinConditions(columnJoin)
            Else
                ' The new condition gets the operand passed in, Equal by default, and Nothing as
                ' its table argument.
                Dim join As JoinCondition = New JoinCondition(columnJoin,ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
                Return join
            End IF 
        End Function    'Add condition join  
    
        ''' <summary>
        ''' This is cached per JoinClause instance, and each instance comes from a separate read of
        ''' JoinsProxy.Item.
        ''' </summary>
        Public ReadOnly Property NumEtc_reltxt() As JoinCondition 
            Get
                ' Once this is set, later reads on this wrapper skip even the dictionary lookup
                ' inside TearOff.
                If _NumEtc_reltxt_J Is Nothing Then
                    _NumEtc_reltxt_J = TearOff.NumEtc_reltxt
                End If

                Return _NumEtc_reltxt_J
            End Get
        End Property

        Public ReadOnly Property Num_reltxt() As JoinCondition 
            Get
                If _Num_reltxt_J Is Nothing Then
                    _Num_reltxt_J = TearOff.Num_reltxt
                End If

                Return _Num_reltxt_J
            End Get
        End Property

        Public ReadOnly Property Designer_reltxt() As JoinCondition 
            Get
                If _Designer_reltxt_J Is Nothing Then
                    _Designer_reltxt_J = TearOff.Designer_reltxt
                End If

                Return _Designer_reltxt_J
            End Get
        End Property

        Public ReadOnly Property NumCons_reltxt() As JoinCondition 
            Get
                If _NumCons_reltxt_J Is Nothing Then
                    _NumCons_reltxt_J = TearOff.NumCons_reltxt
                End If

                Return _NumCons_reltxt_J
            End Get
        End Property

        Public ReadOnly Property NumEcg_reltxt() As JoinCondition 
            Get
                If _NumEcg_reltxt_J Is Nothing Then
                    _NumEcg_reltxt_J = TearOff.NumEcg_reltxt
                End If

                Return _NumEcg_reltxt_J
            End Get
        End Property

        Public ReadOnly Property Descricao_reltxt() As JoinCondition 
            Get
                If _Descricao_reltxt_J Is Nothing Then
                    _Descricao_reltxt_J = TearOff.Descricao_reltxt
                End If

                Return _Descricao_reltxt_J
            End Get
        End Property

        Public ReadOnly Property IntExtCons_reltxt() As JoinCondition 
            Get
                If _IntExtCons_reltxt_J Is Nothing Then
                    _IntExtCons_reltxt_J = TearOff.IntExtCons_reltxt
                End If

                Return _IntExtCons_reltxt_J
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_reltxt() As JoinCondition 
            Get
                If _IntExtEstrut_reltxt_J Is Nothing Then
                    _IntExtEstrut_reltxt_J = TearOff.IntExtEstrut_reltxt
                End If

                Return _IntExtEstrut_reltxt_J
            End Get
        End Property


        Private _NumEtc_reltxt_J As JoinCondition = Nothing
        Private _Num_reltxt_J As JoinCondition = Nothing
        Private _Designer_reltxt_J As JoinCondition = Nothing
        Private _NumCons_reltxt_J As JoinCondition = Nothing
        Private _NumEcg_reltxt_J As JoinCondition = Nothing
        Private _Descricao_reltxt_J As JoinCondition = Nothing
        Private _IntExtCons_reltxt_J As JoinCondition = Nothing
        Private _IntExtEstrut_reltxt_J As JoinCondition = Nothing

        ''' <summary>
        ''' This is the shared JoinParameter from the list. Every write in this class goes through
        ''' it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter        
    End Class
    
    ''' <summary>
    ''' This is a ListJoinsParameter whose default Item returns typed JoinClause wrappers by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias gives Nothing instead of reaching
                ' the base Item.
                If MyBase.Contains(JoinedAlias) then
                     ' A new JoinClause is built on every read, so the cached column properties of
                     ' one wrapper are not shared with the next. The result is Nothing when the
                     ' alias is not in the list, and callers must check for that.
                     Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class            
    
    ''' <summary>
    ''' This is created by the first read of Joins and kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy

        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' SetJoins is called only when the list is first created. Later reads return the
                ' same list already attached to Query.
                MyBase.Query.SetJoins(_joins)
            End If
            
            ' Every later read returns this same list, so joins added through it build up across
            ' reads.
            Return _joins
        End Get

    End Property
#End Region	
	
End Class
