' Maps the CategSet table onto an entity that keeps its loaded rows through the SqlClientEntity
' base, reads and writes the current row through typed and string properties, and turns info
' objects into inserts, updates and deletes. Three per-column lists must stay in step: the
' ColumnNames constants, the Parameters factories and the append order in CreateParameters. The
' insert command takes both its columns and its markers from that append order. Insert, Alter and
' AddNew run ValidaDados before changing anything, and Delete removes a row from the database
' before removing it from the loaded set. The nested Where, Aggregate and Join clauses cache one
' parameter or condition per column and register it with the base Query.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized

''' <summary>
''' Base entity for the CategSet table, from which the concrete CategSet class derives. It keeps the
''' loaded rows, exposes the current row through typed properties, builds its own insert, update and
''' delete commands, and checks info objects before writing them.
''' </summary>
Public MustInherit Class _CategSet
    Inherits SqlClientEntity

    ''' <summary>
    ''' Built when the entity is constructed. Its MyFields type declares one UAUADODB.Field property
    ''' per column, in the same order as ColumnNames.
    ''' </summary>
    Private fields As MyFields = New MyFields
    ''' <summary>
    ''' This is an instance field, not Shared, so two entities each build and keep their own names
    ''' object.
    ''' </summary>
    Private _columnNamesCOM As CategSetColumnNames

    ''' <summary>
    ''' QuerySource is the table name used in every SQL string this class builds, so it decides
    ''' which table all loads and commands act on.
    ''' </summary>
    Public Sub New()
        ' LoadAll puts this name into its SQL bare. LoadByPrimaryKey, GetInsertCommand and
        ' GetDeleteCommand wrap it in square brackets, as in [CategSet].
        Me.QuerySource = "CategSet"
    End Sub

    ''' <summary>
    ''' Adds an empty row to the loaded set and sets no column itself. The overload that takes a
    ''' CategSetInfo also searches for an existing key and fills every column afterwards.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' With QuerySource set to CategSet, the text is SELECT * FROM CategSet. It is sent with no
        ' parameter list, and the Boolean result is whatever LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row with the given Num_CatSet through a parameterised query. The parameter
    ''' declarations from CriaDeclaracaoParametros come first, then the SELECT, then the key
    ''' condition from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_CatSet As Integer) As Boolean
        ' Each entry pairs a parameter object, as the key, with the value to bind, as the value.
        ' CriaDeclaracaoParametros reads this list for the declaration text, and the same list is
        ' then handed to LoadFromSql.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim WhereClause As String = ""

        ' Each read of Parameters.Num_CatSet builds a new Int parameter named @Num_CatSet. The key
        ' of this entry is therefore its own object, not one shared with any command or with
        ' another load.
        parametros.Add(_CategSet.Parameters.Num_CatSet, Num_CatSet)

        ' The declarations and the SELECT are joined into one string, so the whole batch reaches
        ' LoadFromSql as a single command text, with the declarations ahead of the query.
        Dim sql As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' WhereClause is still empty at this point, so sql ends with "WHERE " and the key
        ' condition is joined on only in the final call.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereClause

        ' For key 7, the text passed on is the declarations, then SELECT * FROM [CategSet] WHERE,
        ' then the condition from GetWherePrimaryKey. The parametros list carries 7 under the
        ' @Num_CatSet parameter.
        WhereClause = Me.GetWherePrimaryKey
        Return MyBase.LoadFromSql(sql + WhereClause, parametros)
    End Function

    ''' <summary>
    ''' ColumnNames is hidden from COM, so COM clients read the same names through this instance,
    ''' which is created on the first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As CategSetColumnNames
        If _columnNamesCOM Is Nothing Then _columnNamesCOM = New CategSetColumnNames
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the column of the current row, named by ColumnNames.
    ''' </summary>
    Public Overridable Property Num_CatSet() As Integer
        Get
            ' ColumnNames.Num_CatSet holds the text Num_CatSet, and the base getter finds the
            ' current row's field by that name. A column renamed in the table must also be renamed
            ' in ColumnNames, in Parameters and in GetPrimaryKeyFields.
            Return MyBase.GetInteger(ColumnNames.Num_CatSet)
        End Get
        Set(ByVal Value As Integer)
            ' The getter and the setter use the same ColumnNames entry, so renaming the column
            ' means changing only that one constant for this property.
            MyBase.SetInteger(ColumnNames.Num_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' The typed string properties do not limit length. The size 30 for this column appears only in
    ''' the parameter built by Parameters.CodCatViab_CatSet.
    ''' </summary>
    Public Overridable Property CodCatViab_CatSet() As String
        Get
            Return MyBase.GetString(ColumnNames.CodCatViab_CatSet)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.CodCatViab_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' Held as Short to match the SmallInt parameter, so this property can only take values from
    ''' -32768 to 32767.
    ''' </summary>
    Public Overridable Property NumSet_CatSet() As Short
        Get
            Return MyBase.GetShort(ColumnNames.NumSet_CatSet)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(ColumnNames.NumSet_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' A text column whose parameter is VarChar of size 40. It is one of the four strings that
    ''' ValidaDadosNotNull requires to be set.
    ''' </summary>
    Public Overridable Property NumContEmpree_CatSet() As String
        Get
            Return MyBase.GetString(ColumnNames.NumContEmpree_CatSet)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.NumContEmpree_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' The name ends in _Set, not _CatSet. ColumnNames, Parameters and the tear-offs use the same
    ''' spelling, so the column is found under CodEmpree_Set everywhere.
    ''' </summary>
    Public Overridable Property CodEmpree_Set() As String
        Get
            Return MyBase.GetString(ColumnNames.CodEmpree_Set)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.CodEmpree_Set, Value)
        End Set
    End Property

    Public Overridable Property Emp_CatSet() As Short
        Get
            Return MyBase.GetShort(ColumnNames.Emp_CatSet)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(ColumnNames.Emp_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' A Visual Basic Byte holds 0 to 255, the same range as the TinyInt parameter for this column.
    ''' </summary>
    Public Overridable Property CalcViab_CatSet() As Byte
        Get
            Return MyBase.GetByte(ColumnNames.CalcViab_CatSet)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(ColumnNames.CalcViab_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written as Double. Parameters.Porc_CatSet is the one place where its database type
    ''' is set.
    ''' </summary>
    Public Overridable Property Porc_CatSet() As Double
        Get
            Return MyBase.GetDouble(ColumnNames.Porc_CatSet)
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(ColumnNames.Porc_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' One of four columns that AddNew and GetInfoData test with IsColumnNull before copying. The
    ''' other three are Custo_CatSet, Tipo_CatSet and DistrProporcional_CatSet.
    ''' </summary>
    Public Overridable Property Anexos_CatSet() As Byte
        Get
            Return MyBase.GetByte(ColumnNames.Anexos_CatSet)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(ColumnNames.Anexos_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' Its parameter allows 8 characters, and ValidaDadosNotNull rejects an info object whose value
    ''' here is Nothing.
    ''' </summary>
    Public Overridable Property UsrAlt_CatSet() As String
        Get
            Return MyBase.GetString(ColumnNames.UsrAlt_CatSet)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.UsrAlt_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' The typed getter returns a DateTime, which is a value type. This is why ValidaDadosNotNull
    ''' cannot test this column with Is Nothing, as it does for the required strings.
    ''' </summary>
    Public Overridable Property DtAlt_CatSet() As DateTime
        Get
            Return MyBase.GetDateTime(ColumnNames.DtAlt_CatSet)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(ColumnNames.DtAlt_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns map to Bit parameters. This one is copied without a null check in both
    ''' AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property CalcPerm_CatSet() As Boolean
        Get
            Return MyBase.GetBoolean(ColumnNames.CalcPerm_CatSet)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(ColumnNames.CalcPerm_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' A text column whose parameter allows only one character. Unlike the four required strings,
    ''' Nothing here is not rejected by validation, and AddNew keeps a null source value as null.
    ''' </summary>
    Public Overridable Property Custo_CatSet() As String
        Get
            Return MyBase.GetString(ColumnNames.Custo_CatSet)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(ColumnNames.Custo_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte column whose null is kept as null by AddNew and skipped by GetInfoData, so the info
    ''' object keeps its own default.
    ''' </summary>
    Public Overridable Property Tipo_CatSet() As Byte
        Get
            Return MyBase.GetByte(ColumnNames.Tipo_CatSet)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(ColumnNames.Tipo_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' A nullable Boolean in the same sense as Tipo_CatSet: AddNew and GetInfoData check
    ''' IsColumnNull on it before copying.
    ''' </summary>
    Public Overridable Property DistrProporcional_CatSet() As Boolean
        Get
            Return MyBase.GetBoolean(ColumnNames.DistrProporcional_CatSet)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(ColumnNames.DistrProporcional_CatSet, Value)
        End Set
    End Property

    ''' <summary>
    ''' A Boolean copied without a null check by both AddNew and GetInfoData, like CalcPerm_CatSet.
    ''' </summary>
    Public Overridable Property VGV_CatSet() As Boolean
        Get
            Return MyBase.GetBoolean(ColumnNames.VGV_CatSet)
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(ColumnNames.VGV_CatSet, Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of a typed column: a null column reads as an empty string, and an empty string
    ''' writes null.
    ''' </summary>
    Public Overridable Property s_Num_CatSet() As String
        Get
            ' IsColumnNull is tested first, so a null column reads as "" without ever reaching
            ' GetIntegerAsString.
            If MyBase.IsColumnNull(ColumnNames.Num_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(ColumnNames.Num_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            ' Any other text is converted by SetIntegerAsString, and the result is written through
            ' the typed property.
            If String.Empty = value Then
                ' Visual Basic string comparison treats Nothing as equal to "", so assigning
                ' Nothing also reaches this branch and stores null.
                MyBase.SetColumnNull(ColumnNames.Num_CatSet)
            Else
                ' The assignment goes through Me.Num_CatSet rather than straight to the base. A
                ' derived class that overrides Num_CatSet therefore also sees writes made through
                ' this string view.
                Me.Num_CatSet = MyBase.SetIntegerAsString(ColumnNames.Num_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodCatViab_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodCatViab_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.CodCatViab_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            ' For a text column, "" and null cannot be told apart here: assigning "" stores null,
            ' and a null reads back as "".
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodCatViab_CatSet)
            Else
                Me.CodCatViab_CatSet = MyBase.SetStringAsString(ColumnNames.CodCatViab_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSet_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSet_CatSet) Then
                Return String.Empty
            Else
                ' A stored 0 still reads through GetShortAsString, because only a null column
                ' returns the empty string.
                Return MyBase.GetShortAsString(ColumnNames.NumSet_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            ' Only an exact empty string or Nothing clears the column. A value made of spaces is
            ' passed to SetShortAsString like any other text.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumSet_CatSet)
            Else
                Me.NumSet_CatSet = MyBase.SetShortAsString(ColumnNames.NumSet_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumContEmpree_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumContEmpree_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.NumContEmpree_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumContEmpree_CatSet)
            Else
                ' The converted text is written back through the typed property, so this view and
                ' NumContEmpree_CatSet always change the same field of the current row.
                Me.NumContEmpree_CatSet = MyBase.SetStringAsString(ColumnNames.NumContEmpree_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEmpree_Set() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodEmpree_Set) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.CodEmpree_Set)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodEmpree_Set)
            Else
                Me.CodEmpree_Set = MyBase.SetStringAsString(ColumnNames.CodEmpree_Set, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Emp_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Emp_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(ColumnNames.Emp_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Emp_CatSet)
            Else
                Me.Emp_CatSet = MyBase.SetShortAsString(ColumnNames.Emp_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CalcViab_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CalcViab_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(ColumnNames.CalcViab_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CalcViab_CatSet)
            Else
                ' Text goes through SetByteAsString and then into the Byte property, so a value
                ' written this way is a Byte from 0 to 255.
                Me.CalcViab_CatSet = MyBase.SetByteAsString(ColumnNames.CalcViab_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Porc_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Porc_CatSet) Then
                Return String.Empty
            Else
                ' Number formatting of the stored Double is left to GetDoubleAsString. This
                ' property adds only the rule that null reads as empty.
                Return MyBase.GetDoubleAsString(ColumnNames.Porc_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Porc_CatSet)
            Else
                Me.Porc_CatSet = MyBase.SetDoubleAsString(ColumnNames.Porc_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(ColumnNames.Anexos_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_CatSet)
            Else
                Me.Anexos_CatSet = MyBase.SetByteAsString(ColumnNames.Anexos_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.UsrAlt_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_CatSet)
            Else
                Me.UsrAlt_CatSet = MyBase.SetStringAsString(ColumnNames.UsrAlt_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtAlt_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAlt_CatSet) Then
                Return String.Empty
            Else
                ' Date text comes from GetDateTimeAsString, and a null date reads as "" here.
                ' GetInfoData uses the typed DtAlt_CatSet getter, not this view.
                Return MyBase.GetDateTimeAsString(ColumnNames.DtAlt_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtAlt_CatSet)
            Else
                ' Whatever SetDateTimeAsString returns is assigned to DtAlt_CatSet, so the typed
                ' setter decides what is stored.
                Me.DtAlt_CatSet = MyBase.SetDateTimeAsString(ColumnNames.DtAlt_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CalcPerm_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CalcPerm_CatSet) Then
                Return String.Empty
            Else
                ' A null Boolean reads as "" here, so this view tells null apart from False, which
                ' the typed Boolean property cannot do.
                Return MyBase.GetBooleanAsString(ColumnNames.CalcPerm_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CalcPerm_CatSet)
            Else
                Me.CalcPerm_CatSet = MyBase.SetBooleanAsString(ColumnNames.CalcPerm_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Custo_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Custo_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(ColumnNames.Custo_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Custo_CatSet)
            Else
                Me.Custo_CatSet = MyBase.SetStringAsString(ColumnNames.Custo_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(ColumnNames.Tipo_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                ' Clearing Tipo_CatSet here stores the null that AddNew and GetInfoData later
                ' check for with IsColumnNull.
                MyBase.SetColumnNull(ColumnNames.Tipo_CatSet)
            Else
                Me.Tipo_CatSet = MyBase.SetByteAsString(ColumnNames.Tipo_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DistrProporcional_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DistrProporcional_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(ColumnNames.DistrProporcional_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DistrProporcional_CatSet)
            Else
                Me.DistrProporcional_CatSet = MyBase.SetBooleanAsString(ColumnNames.DistrProporcional_CatSet, Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VGV_CatSet() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.VGV_CatSet) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(ColumnNames.VGV_CatSet)
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.VGV_CatSet)
            Else
                Me.VGV_CatSet = MyBase.SetBooleanAsString(ColumnNames.VGV_CatSet, Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Stays Nothing until Where is first read. No member of this class sets it back to Nothing, so
    ''' one WhereClause serves every query built on the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on first access and kept for the entity's life. Cached filter parameters stay until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause keeps this entity, so each parameter it registers goes to this
                ' entity's Query under this entity's QuerySource.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Like _whereClause, this is set once on the first read of Aggregate and never cleared in this
    ''' class.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Built on first access and kept for the entity's life. Cached aggregate parameters stay until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' The new clause keeps this entity, so every aggregate it adds goes to this
                ' entity's Query.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' The insert text is built from the parameter list rather than written out, so it always names
    ''' exactly the columns that CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is built on every call, so parameters appended for one insert never carry
        ' over to another.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        ' The two builders grow side by side, one with bracketed column names and one with
        ' markers. The nth name and the nth marker therefore belong to the same parameter.
        Dim strSQLCampos As StringBuilder = New StringBuilder
        Dim strSQLValores As StringBuilder = New StringBuilder
        Dim p As UAUADODB.Parameter


        ' adCmdText tells ADO to treat CommandText as SQL text, not as a table name or a stored
        ' procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        ' The parameters must be appended before the loop, because the column list is read from
        ' them. Appending them after the loop would leave both lists empty.
        CreateParameters(cmd)

        For Each p In cmd.Parameters

            strSQLCampos.Append("[")
            ' The column name is the parameter name with "@" removed. Every name in Parameters
            ' must therefore be its column name with an "@" in front.
            strSQLCampos.Append(p.Name.Replace("@", ""))
            strSQLCampos.Append("],")

            strSQLValores.Append("?,")

        Next

        ' Each "?" placeholder is bound by position, not by name, so the parameter order from
        ' CreateParameters sets the column order here. With sixteen parameters the text becomes
        ' INSERT INTO [CategSet] ([Num_CatSet],[CodCatViab_CatSet],...,[VGV_CatSet]) VALUES
        ' (?,?,...,?), with sixteen markers. ToString(0, Length - 1) drops the trailing comma from
        ' each list, which needs at least one parameter; CreateParameters always appends sixteen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLCampos.ToString(0, strSQLCampos.Length - 1), strSQLValores.ToString(0, strSQLValores.Length - 1))

        ' The command is returned without being run, and no value is set on its parameters here.
        Return cmd

    End Function

    ''' <summary>
    ''' The update uses the same sixteen parameters, and its SQL comes from GetSQLUpdate over that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' Built fresh on every call, as in GetInsertCommand, so nothing is shared between updates.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The key Num_CatSet is among the sixteen parameters appended, in the same order the
        ' insert uses.
        CreateParameters(cmd)

        ' GetSQLUpdate is handed the whole collection, so its SQL is built from the same names
        ' that CreateParameters appends.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' The declaration text from CriaDeclaracaoParametros comes before the DELETE, and the
    ''' condition comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQLWhere As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        ' Only Num_CatSet is appended, because it is the single key column named in
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(_CategSet.Parameters.Num_CatSet)

        ' Here CriaDeclaracaoParametros is given the command, while LoadByPrimaryKey passes it a
        ' ListDictionary. In both cases the declaration text comes ahead of the statement.
        cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The += joins the statement onto the declaration text, giving DELETE FROM [CategSet]
        ' WHERE followed by the key condition.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in table order. The insert command takes both its column
    ''' list and its placeholder order from this sequence, and the update command gets the same
    ''' collection. A new column must appear here, in Parameters and in ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Num_CatSet comes first, so it is the first bracketed column and the first marker in the
        ' insert text.
        cmd.Parameters.Append(_CategSet.Parameters.Num_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.CodCatViab_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.NumSet_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.NumContEmpree_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.CodEmpree_Set)
        cmd.Parameters.Append(_CategSet.Parameters.Emp_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.CalcViab_CatSet)
        ' Porc_CatSet is eighth, between CalcViab_CatSet and Anexos_CatSet, the same position it
        ' has in ColumnNames and MyFields.
        cmd.Parameters.Append(_CategSet.Parameters.Porc_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.Anexos_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.UsrAlt_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.DtAlt_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.CalcPerm_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.Custo_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.Tipo_CatSet)
        cmd.Parameters.Append(_CategSet.Parameters.DistrProporcional_CatSet)
        ' VGV_CatSet is the sixteenth and last parameter, so it ends both the column list and the
        ' marker list of the insert.
        cmd.Parameters.Append(_CategSet.Parameters.VGV_CatSet)


    End Sub

    ''' <summary>
    ''' The key is the single column Num_CatSet. The delete command and LoadByPrimaryKey supply only
    ''' that parameter, so changing the key means changing them too.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The name is typed out here rather than taken from ColumnNames.Num_CatSet, so the two
        ' must be kept equal by hand.
        Return New String() {"Num_CatSet"}
    End Function

    ''' <summary>
    ''' Moves the view to the row at a zero-based Index by rewinding and stepping forward, so the
    ''' cost grows with Index. For example, Index 2 rewinds and calls MoveNext twice, which lands on
    ''' the third row. A zero or negative Index leaves the view on the first row. An Index at or
    ''' beyond RowCount calls MoveNext once per row after the first, which takes the view to the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' The For bound RowCount - 2 is worked out once, when the loop starts. With RowCount 5 and
        ' Index 9, i runs from 0 to 3, four moves from the first row, ending on the fifth. With
        ' RowCount 0 the bound is -2, the loop does not run, and only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Index 0 and any negative Index take this branch and stop on the first row after
            ' Rewind.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stays Nothing until Joins is first read, so no join list is handed to the query before then.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Shadows the base Joins with a proxy whose indexer returns clauses typed for this table. The
    ''' proxy is created once and handed to Query.SetJoins on first access, so every later join is
    ''' added to the same list the query reads.
    ''' </summary>
    Public Shadows ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' This call sits inside the Nothing check, so it runs once per entity and the
                ' query is never given a second list.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Only the required-field check runs here. The catch rethrows with a bare Throw, which keeps
    ''' the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategSetInfo As CategSetInfo)
        Try
            ValidaDadosNotNull(objCategSetInfo)

        Catch ex As Exception
            'Erro ao validar os dados do Objeto CategSet!
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_CatSet As Integer)
        Try

        Catch ex As Exception
            'Erro ao Excluir o Objeto CategSet!
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required string field into one list, each name followed
    ''' by a comma, for example "CodCatViab_CatSet,UsrAlt_CatSet,". It then throws once with that
    ''' list, so the caller sees all missing fields together rather than only the first. Numeric,
    ''' byte and boolean fields always hold a value and cannot be Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCategSetInfo As CategSetInfo)
        ' Starts empty and grows by one name and a comma for each failed check, in the order the
        ' checks are written.
        Dim cCampos As String = ""
        Try

            ' Only Nothing fails this check; an empty string counts as present and passes.
            If objCategSetInfo.CodCatViab_CatSet Is Nothing Then
                cCampos = cCampos & "CodCatViab_CatSet,"
            End If
            If objCategSetInfo.NumContEmpree_CatSet Is Nothing Then
                cCampos = cCampos & "NumContEmpree_CatSet,"
            End If
            If objCategSetInfo.CodEmpree_Set Is Nothing Then
                cCampos = cCampos & "CodEmpree_Set,"
            End If
            If objCategSetInfo.UsrAlt_CatSet Is Nothing Then
                cCampos = cCampos & "UsrAlt_CatSet,"
            End If

            ' A DateTime cannot be Nothing, so this column is compared with a fixed literal
            ' instead of being tested with Is Nothing.
            If objCategSetInfo.DtAlt_CatSet = "#12:00:00 AM#" Then
                cCampos = cCampos & "DtAlt_CatSet,"
            End If
            ' An empty list means every checked field was present, and nothing is thrown.
            If cCampos <> "" Then
                ' Throwing inside the Try sends the exception to the Catch below, which rethrows
                ' it unchanged, so the caller receives the ExceptionValoresInvalidos itself.
                Throw New ExceptionValoresInvalidos("", cCampos)
            End If

        Catch ex As Exception
            'Erro ao inserir um novo Objeto no banco de dados. Algum dos valores informados não é valido,  ou esta faltando algum campo obrigatorio.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the loaded rows without touching the database. Validation runs
    ''' first, so a missing required field changes nothing. When rows are loaded and the key search
    ''' stops before EOF, no row is added, and the assignments below write over the row the view
    ''' stopped on. A duplicate Num_CatSet therefore does not give a second row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategSetInfo As CategSetInfo)

        Try

            ValidaDados(objCategSetInfo)

            ' With no rows loaded there is nothing to search, so a row is added at once.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view, and unlike in Delete the position is not saved
                ' and restored. The view is left on the row that is written below.
                Me.FindByPrimaryKey(objCategSetInfo)
                ' With rows keyed 1, 2 and 3 loaded, an object keyed 2 rewrites the second row. An
                ' object keyed 4 leaves the search at EOF and gets a new fourth row.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is written even on a found row, where it sets the value the row already
            ' holds.
            Me.Num_CatSet = objCategSetInfo.Num_CatSet
            Me.CodCatViab_CatSet = objCategSetInfo.CodCatViab_CatSet
            Me.NumSet_CatSet = objCategSetInfo.NumSet_CatSet
            Me.NumContEmpree_CatSet = objCategSetInfo.NumContEmpree_CatSet
            Me.CodEmpree_Set = objCategSetInfo.CodEmpree_Set
            Me.Emp_CatSet = objCategSetInfo.Emp_CatSet
            Me.CalcViab_CatSet = objCategSetInfo.CalcViab_CatSet
            Me.Porc_CatSet = objCategSetInfo.Porc_CatSet
            ' Anexos_CatSet, Custo_CatSet, Tipo_CatSet and DistrProporcional_CatSet keep a null
            ' from the source as null. Every other field is copied through its typed property, so
            ' a null there arrives as whatever its typed getter returns.
            If objCategSetInfo.IsColumnNull(objCategSetInfo.ColumnNames.Anexos_CatSet) Then
                ' The column name is taken from the info object's ColumnNames and then used on
                ' this entity, so both must use the same name for the column.
                Me.SetColumnNull(objCategSetInfo.ColumnNames.Anexos_CatSet)
            Else
                Me.Anexos_CatSet = objCategSetInfo.Anexos_CatSet
            End If
            ' UsrAlt_CatSet has already passed the Nothing check in ValidaDados, so a missing
            ' value is rejected before this line is reached.
            Me.UsrAlt_CatSet = objCategSetInfo.UsrAlt_CatSet
            Me.DtAlt_CatSet = objCategSetInfo.DtAlt_CatSet
            ' CalcPerm_CatSet and VGV_CatSet are Booleans and are copied without the IsColumnNull
            ' test used for the four nullable columns.
            Me.CalcPerm_CatSet = objCategSetInfo.CalcPerm_CatSet
            If objCategSetInfo.IsColumnNull(objCategSetInfo.ColumnNames.Custo_CatSet) Then
                Me.SetColumnNull(objCategSetInfo.ColumnNames.Custo_CatSet)
            Else
                Me.Custo_CatSet = objCategSetInfo.Custo_CatSet
            End If
            If objCategSetInfo.IsColumnNull(objCategSetInfo.ColumnNames.Tipo_CatSet) Then
                Me.SetColumnNull(objCategSetInfo.ColumnNames.Tipo_CatSet)
            Else
                Me.Tipo_CatSet = objCategSetInfo.Tipo_CatSet
            End If
            If objCategSetInfo.IsColumnNull(objCategSetInfo.ColumnNames.DistrProporcional_CatSet) Then
                Me.SetColumnNull(objCategSetInfo.ColumnNames.DistrProporcional_CatSet)
            Else
                Me.DistrProporcional_CatSet = objCategSetInfo.DistrProporcional_CatSet
            End If
            Me.VGV_CatSet = objCategSetInfo.VGV_CatSet

        Catch ex As Exception
            'Erro ao inserir um novo Objeto no banco de dados.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a missing required field raises
    ''' ExceptionValoresInvalidos before anything reaches the database.
    ''' </summary>
    Public Sub Insert(ByVal objCategSetInfo As CategSetInfo)
        Try

            ValidaDados(objCategSetInfo)

            ' The base Insert receives the same object, typed as DAL.Info, and is reached only
            ' after ValidaDados has returned.
            MyBase.Insert(CType(objCategSetInfo, DAL.Info))
        Catch ex As Exception
            'Erro ao inserir um novo Objeto no banco de dados.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same required-field check as Insert before the base update.
    ''' </summary>
    Public Sub Alter(ByVal objCategSetInfo As CategSetInfo)
        Try

            ValidaDados(objCategSetInfo)


            ' As in Insert, the base call is reached only when ValidaDados returns without
            ' throwing.
            MyBase.Alter(CType(objCategSetInfo, DAL.Info))
        Catch ex As Exception
            ' A bare Throw passes the exception on with its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the key, since deleting by key needs no other field.
    ''' </summary>
    Public Sub Delete(ByVal Num_CatSet As Integer)
        Try

            ValidaDELETE(Num_CatSet)

            ' A new info object carries the key, so the caller does not need to have loaded the
            ' row before deleting it.
            Dim objCategSetInfo As CategSetInfo = New CategSetInfo
            objCategSetInfo.Num_CatSet = Num_CatSet


            ' Me.Delete resolves to the overload that takes a CategSetInfo, which deletes in the
            ' database and then in the loaded rows.
            Me.Delete(objCategSetInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes by key in the database and then removes the same row from the loaded set, so the
    ''' rows in memory match without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objCategSetInfo As CategSetInfo)
        Dim objCategSet As CategSet = New CategSet
        Try

            ValidaDELETE(objCategSetInfo.Num_CatSet)

            ' The database delete runs first. If it throws, the Catch rethrows before the loaded
            ' rows are touched, so they still hold the row.
            MyBase.Delete(CType(objCategSetInfo, DAL.Info))

            ' With no rows loaded, only the database delete takes place.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view, so position and filter are saved first and
                ' restored after the local removal. The caller's view is left as it was, minus the
                ' deleted row.
                Me.ArmazenarPosicaoEFiltro()
                ' Only the key is filled in, because the search uses nothing else.
                Dim objtemp As CategSetInfo = New CategSetInfo
                objtemp.Num_CatSet = objCategSetInfo.Num_CatSet
                Me.FindByPrimaryKey(objtemp)
                ' If the row is not among the loaded ones, the local set stays unchanged.
                If Me.DefaultView.EOF = False Then
                    ' Only the current row is removed and accepted, so other pending row changes
                    ' are not affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' This restore pairs with the ArmazenarPosicaoEFiltro call above, and both run
                ' only when rows are loaded.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view is at BOF or EOF, with no
    ''' current row, the object comes back with its defaults. The four nullable columns keep the
    ''' info object's default when they are null.
    ''' </summary>
    Public Function GetInfoData() As CategSetInfo
        ' A new object is built on each call, so changing it later does not touch the loaded row.
        Dim objCategSetInfo As New CategSetInfo

        ' Either BOF or EOF means there is no current row to read, so both must be False before
        ' any column is copied.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            ' Values are read through the typed properties, so an override in a derived class
            ' changes what is copied here.
            objCategSetInfo.Num_CatSet = Me.Num_CatSet
            objCategSetInfo.CodCatViab_CatSet = Me.CodCatViab_CatSet
            objCategSetInfo.NumSet_CatSet = Me.NumSet_CatSet
            objCategSetInfo.NumContEmpree_CatSet = Me.NumContEmpree_CatSet
            objCategSetInfo.CodEmpree_Set = Me.CodEmpree_Set
            objCategSetInfo.Emp_CatSet = Me.Emp_CatSet
            objCategSetInfo.CalcViab_CatSet = Me.CalcViab_CatSet
            objCategSetInfo.Porc_CatSet = Me.Porc_CatSet
            If Not Me.IsColumnNull(ColumnNames.Anexos_CatSet) Then
                objCategSetInfo.Anexos_CatSet = Me.Anexos_CatSet
            End If
            objCategSetInfo.UsrAlt_CatSet = Me.UsrAlt_CatSet
            ' DtAlt_CatSet is copied without a null check, as are the other eleven columns outside
            ' the four nullable ones.
            objCategSetInfo.DtAlt_CatSet = Me.DtAlt_CatSet
            objCategSetInfo.CalcPerm_CatSet = Me.CalcPerm_CatSet
            If Not Me.IsColumnNull(ColumnNames.Custo_CatSet) Then
                objCategSetInfo.Custo_CatSet = Me.Custo_CatSet
            End If
            If Not Me.IsColumnNull(ColumnNames.Tipo_CatSet) Then
                objCategSetInfo.Tipo_CatSet = Me.Tipo_CatSet
            End If
            If Not Me.IsColumnNull(ColumnNames.DistrProporcional_CatSet) Then
                objCategSetInfo.DistrProporcional_CatSet = Me.DistrProporcional_CatSet
            End If
            objCategSetInfo.VGV_CatSet = Me.VGV_CatSet

        End If
        Return objCategSetInfo
    End Function

    ''' <summary>
    ''' Each read calls CriaADODBAParameter again rather than returning a stored parameter. Text
    ''' sizes are 30, 40, 50, 8 and 1 for CodCatViab_CatSet, NumContEmpree_CatSet, CodEmpree_Set,
    ''' UsrAlt_CatSet and Custo_CatSet.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Size 0 is passed for fixed-size types. Only the VarChar parameters and Porc_CatSet pass
        ''' a nonzero size.
        ''' </summary>
        Public Shared ReadOnly Property Num_CatSet() As UAUADODB.Parameter
            Get
                ' The @ prefix is part of the name. GetInsertCommand and
                ' JoinClause.AddJoinCondition remove it to get the column name.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_CatSet", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCatViab_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodCatViab_CatSet", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NumSet_CatSet() As UAUADODB.Parameter
            Get
                ' SmallInt pairs with the Short properties, NumSet_CatSet here and Emp_CatSet
                ' below.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumSet_CatSet", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumContEmpree_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumContEmpree_CatSet", SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmpree_Set() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodEmpree_Set", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Emp_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Emp_CatSet", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CalcViab_CatSet() As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte properties; Anexos_CatSet and Tipo_CatSet use it
                ' too.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CalcViab_CatSet", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Porc_CatSet() As UAUADODB.Parameter
            Get
                ' This is the only parameter typed with an ADO DataTypeEnum instead of SqlDbType,
                ' with precision 18 and scale 6.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Porc_CatSet", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_CatSet", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CatSet", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtAlt_CatSet() As UAUADODB.Parameter
            Get
                ' DateTime with size 0, used for the DtAlt_CatSet column that ValidaDadosNotNull
                ' checks against its literal.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DtAlt_CatSet", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CalcPerm_CatSet() As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean properties; DistrProporcional_CatSet and VGV_CatSet
                ' use it too.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CalcPerm_CatSet", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Custo_CatSet() As UAUADODB.Parameter
            Get
                ' Custo_CatSet takes a single character.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Custo_CatSet", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_CatSet", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DistrProporcional_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DistrProporcional_CatSet", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VGV_CatSet() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@VGV_CatSet", SqlDbType.Bit, 0)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' These strings name the row fields read by the typed properties and the columns used in
    ''' where, aggregate and join clauses.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each value equals its constant's name and also the parameter name without @, the form
        ''' that GetInsertCommand and AddJoinCondition derive. The three spellings must therefore
        ''' stay identical.
        ''' </summary>
        Public Const Num_CatSet As String = "Num_CatSet"
        Public Const CodCatViab_CatSet As String = "CodCatViab_CatSet"
        Public Const NumSet_CatSet As String = "NumSet_CatSet"
        Public Const NumContEmpree_CatSet As String = "NumContEmpree_CatSet"
        Public Const CodEmpree_Set As String = "CodEmpree_Set"
        Public Const Emp_CatSet As String = "Emp_CatSet"
        Public Const CalcViab_CatSet As String = "CalcViab_CatSet"
        Public Const Porc_CatSet As String = "Porc_CatSet"
        Public Const Anexos_CatSet As String = "Anexos_CatSet"
        Public Const UsrAlt_CatSet As String = "UsrAlt_CatSet"
        Public Const DtAlt_CatSet As String = "DtAlt_CatSet"
        Public Const CalcPerm_CatSet As String = "CalcPerm_CatSet"
        Public Const Custo_CatSet As String = "Custo_CatSet"
        Public Const Tipo_CatSet As String = "Tipo_CatSet"
        Public Const DistrProporcional_CatSet As String = "DistrProporcional_CatSet"
        Public Const VGV_CatSet As String = "VGV_CatSet"
    End Class

    ''' <summary>
    ''' Exposes each ColumnNames constant as a read-only property, so COM callers can read the names
    ''' while ColumnNames stays hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class CategSetColumnNames

        ''' <summary>
        ''' Returns the ColumnNames constant, so COM and .NET callers read the same text.
        ''' </summary>
        Public ReadOnly Property Num_CatSet() As String
            Get
                Return ColumnNames.Num_CatSet
            End Get
        End Property

        Public ReadOnly Property CodCatViab_CatSet() As String
            Get
                Return ColumnNames.CodCatViab_CatSet
            End Get
        End Property

        Public ReadOnly Property NumSet_CatSet() As String
            Get
                Return ColumnNames.NumSet_CatSet
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_CatSet() As String
            Get
                Return ColumnNames.NumContEmpree_CatSet
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Set() As String
            Get
                Return ColumnNames.CodEmpree_Set
            End Get
        End Property

        Public ReadOnly Property Emp_CatSet() As String
            Get
                Return ColumnNames.Emp_CatSet
            End Get
        End Property

        Public ReadOnly Property CalcViab_CatSet() As String
            Get
                Return ColumnNames.CalcViab_CatSet
            End Get
        End Property

        Public ReadOnly Property Porc_CatSet() As String
            Get
                Return ColumnNames.Porc_CatSet
            End Get
        End Property

        Public ReadOnly Property Anexos_CatSet() As String
            Get
                Return ColumnNames.Anexos_CatSet
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CatSet() As String
            Get
                Return ColumnNames.UsrAlt_CatSet
            End Get
        End Property

        Public ReadOnly Property DtAlt_CatSet() As String
            Get
                Return ColumnNames.DtAlt_CatSet
            End Get
        End Property

        Public ReadOnly Property CalcPerm_CatSet() As String
            Get
                Return ColumnNames.CalcPerm_CatSet
            End Get
        End Property

        Public ReadOnly Property Custo_CatSet() As String
            Get
                Return ColumnNames.Custo_CatSet
            End Get
        End Property

        Public ReadOnly Property Tipo_CatSet() As String
            Get
                Return ColumnNames.Tipo_CatSet
            End Get
        End Property

        Public ReadOnly Property DistrProporcional_CatSet() As String
            Get
                Return ColumnNames.DistrProporcional_CatSet
            End Get
        End Property

        Public ReadOnly Property VGV_CatSet() As String
            Get
                Return ColumnNames.VGV_CatSet
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One auto-property per column, declared in the same order as ColumnNames and
    ''' CreateParameters.
    ''' </summary>
    Private Class MyFields
        Public Property Num_CatSet As UAUADODB.Field
        Public Property CodCatViab_CatSet As UAUADODB.Field
        Public Property NumSet_CatSet As UAUADODB.Field
        Public Property NumContEmpree_CatSet As UAUADODB.Field
        Public Property CodEmpree_Set As UAUADODB.Field
        Public Property Emp_CatSet As UAUADODB.Field
        Public Property CalcViab_CatSet As UAUADODB.Field
        Public Property Porc_CatSet As UAUADODB.Field
        Public Property Anexos_CatSet As UAUADODB.Field
        Public Property UsrAlt_CatSet As UAUADODB.Field
        Public Property DtAlt_CatSet As UAUADODB.Field
        Public Property CalcPerm_CatSet As UAUADODB.Field
        Public Property Custo_CatSet As UAUADODB.Field
        Public Property Tipo_CatSet As UAUADODB.Field
        Public Property DistrProporcional_CatSet As UAUADODB.Field
        Public Property VGV_CatSet As UAUADODB.Field
    End Class

#Region "WhereClause"

    ''' <summary>
    ''' Gives one cached where parameter per column for an entity's query. Its TearOff registers a
    ''' fresh parameter on every read, and WhereClauseReset clears both the cache and the query's
    ''' list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so the tear-off properties can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is typed as BusinessEntity, so the parameters go to whichever entity is
            ' passed in, through its Query and QuerySource.
            Me._entity = entity
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Each property read builds a new equality parameter and registers it with the query
        ''' straight away.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps its owning WhereClause and reads that clause's private _entity,
            ''' which Visual Basic allows for a class nested inside it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property Num_CatSet() As WhereParameter
                Get
                    ' Every tear-off filter starts as Equal. The parameter returned is the object
                    ' already registered, so later changes to it are seen by the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CatSet, Parameters.Num_CatSet, WhereParameter.Operand.Equal)
                    ' Registered under QuerySource, so the condition applies to this table's
                    ' columns.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCatViab_CatSet() As WhereParameter
                Get
                    ' Every column follows the Num_CatSet pattern. A new Equal parameter is built
                    ' from ColumnNames and Parameters, registered under QuerySource, and then
                    ' returned.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_CatSet, Parameters.CodCatViab_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSet_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSet_CatSet, Parameters.NumSet_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContEmpree_CatSet, Parameters.NumContEmpree_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Set() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmpree_Set, Parameters.CodEmpree_Set, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_CatSet, Parameters.Emp_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcViab_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcViab_CatSet, Parameters.CalcViab_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_CatSet, Parameters.Porc_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_CatSet, Parameters.Anexos_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_CatSet, Parameters.UsrAlt_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_CatSet() As WhereParameter
                Get
                    ' Each call also builds a new DtAlt_CatSet parameter object through
                    ' Parameters, so no two where parameters share one.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_CatSet, Parameters.DtAlt_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcPerm_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcPerm_CatSet, Parameters.CalcPerm_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Custo_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Custo_CatSet, Parameters.Custo_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_CatSet, Parameters.Tipo_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DistrProporcional_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DistrProporcional_CatSet, Parameters.DistrProporcional_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VGV_CatSet() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VGV_CatSet, Parameters.VGV_CatSet, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor; every property reaches the query through it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Created once per WhereClause. Every property read on the tear-off adds another
        ''' condition, so reading the same column twice through TearOff gives two conditions on it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' This WhereClause is passed in, so the tear-off reaches the same entity.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Nothing until TearOff is first read, then kept. WhereClauseReset does not clear it.
        ''' </summary>
        Dim _tearOff As TearOffWhereParameter
	
        ''' <summary>
        ''' Cached, so repeated reads return the same parameter and add it to the query only once.
        ''' After WhereClauseReset, the next read adds a fresh one.
        ''' </summary>
        Public ReadOnly Property Num_CatSet() As WhereParameter
            Get
                If _Num_CatSet_W Is Nothing Then
                    ' Reading TearOff here is what registers the parameter. The cache only
                    ' prevents a second registration for the same column.
                    _Num_CatSet_W = TearOff.Num_CatSet
                End If
                Return _Num_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CodCatViab_CatSet() As WhereParameter
            Get
                If _CodCatViab_CatSet_W Is Nothing Then
                    ' Each column has its own cache field, so filtering on CodCatViab_CatSet does
                    ' not register a Num_CatSet condition.
                    _CodCatViab_CatSet_W = TearOff.CodCatViab_CatSet
                End If
                Return _CodCatViab_CatSet_W
            End Get
        End Property

        Public ReadOnly Property NumSet_CatSet() As WhereParameter
            Get
                If _NumSet_CatSet_W Is Nothing Then
                    _NumSet_CatSet_W = TearOff.NumSet_CatSet
                End If
                Return _NumSet_CatSet_W
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_CatSet() As WhereParameter
            Get
                If _NumContEmpree_CatSet_W Is Nothing Then
                    _NumContEmpree_CatSet_W = TearOff.NumContEmpree_CatSet
                End If
                Return _NumContEmpree_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Set() As WhereParameter
            Get
                If _CodEmpree_Set_W Is Nothing Then
                    _CodEmpree_Set_W = TearOff.CodEmpree_Set
                End If
                Return _CodEmpree_Set_W
            End Get
        End Property

        Public ReadOnly Property Emp_CatSet() As WhereParameter
            Get
                If _Emp_CatSet_W Is Nothing Then
                    _Emp_CatSet_W = TearOff.Emp_CatSet
                End If
                Return _Emp_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CalcViab_CatSet() As WhereParameter
            Get
                If _CalcViab_CatSet_W Is Nothing Then
                    _CalcViab_CatSet_W = TearOff.CalcViab_CatSet
                End If
                Return _CalcViab_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Porc_CatSet() As WhereParameter
            Get
                If _Porc_CatSet_W Is Nothing Then
                    _Porc_CatSet_W = TearOff.Porc_CatSet
                End If
                Return _Porc_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Anexos_CatSet() As WhereParameter
            Get
                If _Anexos_CatSet_W Is Nothing Then
                    _Anexos_CatSet_W = TearOff.Anexos_CatSet
                End If
                Return _Anexos_CatSet_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CatSet() As WhereParameter
            Get
                If _UsrAlt_CatSet_W Is Nothing Then
                    _UsrAlt_CatSet_W = TearOff.UsrAlt_CatSet
                End If
                Return _UsrAlt_CatSet_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_CatSet() As WhereParameter
            Get
                If _DtAlt_CatSet_W Is Nothing Then
                    _DtAlt_CatSet_W = TearOff.DtAlt_CatSet
                End If
                Return _DtAlt_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CalcPerm_CatSet() As WhereParameter
            Get
                If _CalcPerm_CatSet_W Is Nothing Then
                    _CalcPerm_CatSet_W = TearOff.CalcPerm_CatSet
                End If
                Return _CalcPerm_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Custo_CatSet() As WhereParameter
            Get
                If _Custo_CatSet_W Is Nothing Then
                    _Custo_CatSet_W = TearOff.Custo_CatSet
                End If
                Return _Custo_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Tipo_CatSet() As WhereParameter
            Get
                If _Tipo_CatSet_W Is Nothing Then
                    _Tipo_CatSet_W = TearOff.Tipo_CatSet
                End If
                Return _Tipo_CatSet_W
            End Get
        End Property

        Public ReadOnly Property DistrProporcional_CatSet() As WhereParameter
            Get
                If _DistrProporcional_CatSet_W Is Nothing Then
                    _DistrProporcional_CatSet_W = TearOff.DistrProporcional_CatSet
                End If
                Return _DistrProporcional_CatSet_W
            End Get
        End Property

        Public ReadOnly Property VGV_CatSet() As WhereParameter
            Get
                If _VGV_CatSet_W Is Nothing Then
                    _VGV_CatSet_W = TearOff.VGV_CatSet
                End If
                Return _VGV_CatSet_W
            End Get
        End Property

        ''' <summary>
        ''' All sixteen start as Nothing and are set back to Nothing only by WhereClauseReset.
        ''' </summary>
        Private _Num_CatSet_W As WhereParameter = Nothing
        Private _CodCatViab_CatSet_W As WhereParameter = Nothing
        Private _NumSet_CatSet_W As WhereParameter = Nothing
        Private _NumContEmpree_CatSet_W As WhereParameter = Nothing
        Private _CodEmpree_Set_W As WhereParameter = Nothing
        Private _Emp_CatSet_W As WhereParameter = Nothing
        Private _CalcViab_CatSet_W As WhereParameter = Nothing
        Private _Porc_CatSet_W As WhereParameter = Nothing
        Private _Anexos_CatSet_W As WhereParameter = Nothing
        Private _UsrAlt_CatSet_W As WhereParameter = Nothing
        Private _DtAlt_CatSet_W As WhereParameter = Nothing
        Private _CalcPerm_CatSet_W As WhereParameter = Nothing
        Private _Custo_CatSet_W As WhereParameter = Nothing
        Private _Tipo_CatSet_W As WhereParameter = Nothing
        Private _DistrProporcional_CatSet_W As WhereParameter = Nothing
        Private _VGV_CatSet_W As WhereParameter = Nothing
        ''' <summary>
        ''' Clears the cached parameters and the query's where list together. Clearing only one
        ''' would leave stale conditions in the query, or cached parameters that are no longer in
        ''' it. Where is kept for the life of the entity, so a new query needs this reset first.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_CatSet_W = Nothing
        _CodCatViab_CatSet_W = Nothing
        _NumSet_CatSet_W = Nothing
        _NumContEmpree_CatSet_W = Nothing
        _CodEmpree_Set_W = Nothing
        _Emp_CatSet_W = Nothing
        _CalcViab_CatSet_W = Nothing
        _Porc_CatSet_W = Nothing
        _Anexos_CatSet_W = Nothing
        _UsrAlt_CatSet_W = Nothing
        _DtAlt_CatSet_W = Nothing
        _CalcPerm_CatSet_W = Nothing
        _Custo_CatSet_W = Nothing
        _Tipo_CatSet_W = Nothing
        _DistrProporcional_CatSet_W = Nothing
        _VGV_CatSet_W = Nothing
            ' The flush acts on the query itself, so it also drops parameters registered straight
            ' through TearOff, which were never cached here.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Set once in the constructor; both the tear-off and WhereClauseReset use it.
        ''' </summary>
        Private _entity As BusinessEntity 
    End Class	

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: one cached AggregateParameter per column, a TearOff that
    ''' adds a new one on every read, and a reset that clears both.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Each property read creates a new aggregate parameter and adds it to the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                ' Keeps the owning AggregateClause so the properties can reach its private
                ' _entity.
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_CatSet() As AggregateParameter
                Get
                    ' Unlike the where parameters, an AggregateParameter takes no operand and is
                    ' added without QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CatSet, Parameters.Num_CatSet)
                    ' The aggregate is added to the query at once, so merely reading this property
                    ' changes the next query built on the entity.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCatViab_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_CatSet, Parameters.CodCatViab_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSet_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSet_CatSet, Parameters.NumSet_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContEmpree_CatSet, Parameters.NumContEmpree_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmpree_Set, Parameters.CodEmpree_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_CatSet, Parameters.Emp_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcViab_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalcViab_CatSet, Parameters.CalcViab_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_CatSet, Parameters.Porc_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_CatSet, Parameters.Anexos_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_CatSet, Parameters.UsrAlt_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_CatSet, Parameters.DtAlt_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcPerm_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalcPerm_CatSet, Parameters.CalcPerm_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Custo_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Custo_CatSet, Parameters.Custo_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_CatSet, Parameters.Tipo_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DistrProporcional_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DistrProporcional_CatSet, Parameters.DistrProporcional_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VGV_CatSet() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VGV_CatSet, Parameters.VGV_CatSet)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Created once per AggregateClause. Reading a column twice through it adds two aggregate
        ''' parameters.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Created on the first read of TearOff and not cleared by AggregateClauseReset.
        ''' </summary>
        Dim _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Cached, so repeated reads add the column to the query only once, until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_CatSet() As AggregateParameter
            Get
                If _Num_CatSet_W Is Nothing Then
                    ' The first read registers through TearOff; later reads return the cached
                    ' parameter without adding another.
                    _Num_CatSet_W = TearOff.Num_CatSet
                End If
                Return _Num_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CodCatViab_CatSet() As AggregateParameter
            Get
                If _CodCatViab_CatSet_W Is Nothing Then
                    _CodCatViab_CatSet_W = TearOff.CodCatViab_CatSet
                End If
                Return _CodCatViab_CatSet_W
            End Get
        End Property

        Public ReadOnly Property NumSet_CatSet() As AggregateParameter
            Get
                If _NumSet_CatSet_W Is Nothing Then
                    _NumSet_CatSet_W = TearOff.NumSet_CatSet
                End If
                Return _NumSet_CatSet_W
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_CatSet() As AggregateParameter
            Get
                If _NumContEmpree_CatSet_W Is Nothing Then
                    _NumContEmpree_CatSet_W = TearOff.NumContEmpree_CatSet
                End If
                Return _NumContEmpree_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Set() As AggregateParameter
            Get
                If _CodEmpree_Set_W Is Nothing Then
                    _CodEmpree_Set_W = TearOff.CodEmpree_Set
                End If
                Return _CodEmpree_Set_W
            End Get
        End Property

        Public ReadOnly Property Emp_CatSet() As AggregateParameter
            Get
                If _Emp_CatSet_W Is Nothing Then
                    _Emp_CatSet_W = TearOff.Emp_CatSet
                End If
                Return _Emp_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CalcViab_CatSet() As AggregateParameter
            Get
                If _CalcViab_CatSet_W Is Nothing Then
                    _CalcViab_CatSet_W = TearOff.CalcViab_CatSet
                End If
                Return _CalcViab_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Porc_CatSet() As AggregateParameter
            Get
                If _Porc_CatSet_W Is Nothing Then
                    _Porc_CatSet_W = TearOff.Porc_CatSet
                End If
                Return _Porc_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Anexos_CatSet() As AggregateParameter
            Get
                If _Anexos_CatSet_W Is Nothing Then
                    _Anexos_CatSet_W = TearOff.Anexos_CatSet
                End If
                Return _Anexos_CatSet_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CatSet() As AggregateParameter
            Get
                If _UsrAlt_CatSet_W Is Nothing Then
                    _UsrAlt_CatSet_W = TearOff.UsrAlt_CatSet
                End If
                Return _UsrAlt_CatSet_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_CatSet() As AggregateParameter
            Get
                If _DtAlt_CatSet_W Is Nothing Then
                    _DtAlt_CatSet_W = TearOff.DtAlt_CatSet
                End If
                Return _DtAlt_CatSet_W
            End Get
        End Property

        Public ReadOnly Property CalcPerm_CatSet() As AggregateParameter
            Get
                If _CalcPerm_CatSet_W Is Nothing Then
                    _CalcPerm_CatSet_W = TearOff.CalcPerm_CatSet
                End If
                Return _CalcPerm_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Custo_CatSet() As AggregateParameter
            Get
                If _Custo_CatSet_W Is Nothing Then
                    _Custo_CatSet_W = TearOff.Custo_CatSet
                End If
                Return _Custo_CatSet_W
            End Get
        End Property

        Public ReadOnly Property Tipo_CatSet() As AggregateParameter
            Get
                If _Tipo_CatSet_W Is Nothing Then
                    _Tipo_CatSet_W = TearOff.Tipo_CatSet
                End If
                Return _Tipo_CatSet_W
            End Get
        End Property

        Public ReadOnly Property DistrProporcional_CatSet() As AggregateParameter
            Get
                If _DistrProporcional_CatSet_W Is Nothing Then
                    _DistrProporcional_CatSet_W = TearOff.DistrProporcional_CatSet
                End If
                Return _DistrProporcional_CatSet_W
            End Get
        End Property

        Public ReadOnly Property VGV_CatSet() As AggregateParameter
            Get
                If _VGV_CatSet_W Is Nothing Then
                    _VGV_CatSet_W = TearOff.VGV_CatSet
                End If
                Return _VGV_CatSet_W
            End Get
        End Property

        ''' <summary>
        ''' Each starts as Nothing and goes back to Nothing only in AggregateClauseReset.
        ''' </summary>
        Private _Num_CatSet_W As AggregateParameter = Nothing
        Private _CodCatViab_CatSet_W As AggregateParameter = Nothing
        Private _NumSet_CatSet_W As AggregateParameter = Nothing
        Private _NumContEmpree_CatSet_W As AggregateParameter = Nothing
        Private _CodEmpree_Set_W As AggregateParameter = Nothing
        Private _Emp_CatSet_W As AggregateParameter = Nothing
        Private _CalcViab_CatSet_W As AggregateParameter = Nothing
        Private _Porc_CatSet_W As AggregateParameter = Nothing
        Private _Anexos_CatSet_W As AggregateParameter = Nothing
        Private _UsrAlt_CatSet_W As AggregateParameter = Nothing
        Private _DtAlt_CatSet_W As AggregateParameter = Nothing
        Private _CalcPerm_CatSet_W As AggregateParameter = Nothing
        Private _Custo_CatSet_W As AggregateParameter = Nothing
        Private _Tipo_CatSet_W As AggregateParameter = Nothing
        Private _DistrProporcional_CatSet_W As AggregateParameter = Nothing
        Private _VGV_CatSet_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Clears the cached aggregates and the query's aggregate list together, so the two stay in
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_CatSet_W = Nothing
        _CodCatViab_CatSet_W = Nothing
        _NumSet_CatSet_W = Nothing
        _NumContEmpree_CatSet_W = Nothing
        _CodEmpree_Set_W = Nothing
        _Emp_CatSet_W = Nothing
        _CalcViab_CatSet_W = Nothing
        _Porc_CatSet_W = Nothing
        _Anexos_CatSet_W = Nothing
        _UsrAlt_CatSet_W = Nothing
        _DtAlt_CatSet_W = Nothing
        _CalcPerm_CatSet_W = Nothing
        _Custo_CatSet_W = Nothing
        _Tipo_CatSet_W = Nothing
        _DistrProporcional_CatSet_W = Nothing
        _VGV_CatSet_W = Nothing
            ' Flushing the query's list also drops aggregates added straight through TearOff,
            ' which have no cache entry.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity 
    End Class	

    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. It exposes one cached join condition per
    ''' column, plus methods for result columns and for conditions built from other joins.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

#Region "JoinParameter Where TearOff's"
	''' <summary>
	''' Each property returns the existing join condition for its column or creates one with Equal.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

            ''' <summary>
            ''' The tear-off holds the JoinParameter itself, not the JoinClause, so its lookups see
            ''' conditions added by any JoinClause built over that parameter.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Looks the condition up by column name first, so repeated reads never add a second
            ''' condition for the same column.
            ''' </summary>
            Public ReadOnly Property Num_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' JoinConditions is keyed by the bare column name, the same key
                    ' AddJoinCondition uses when it is given no FromJoinClause.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.Num_CatSet)

                    Else

                        ' Conditions made through the tear-off name "CategSet" as their table,
                        ' while AddJoinCondition passes Nothing in that position.
                        where = New JoinCondition(ColumnNames.Num_CatSet, _CategSet.Parameters.Num_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCatViab_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodCatViab_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.CodCatViab_CatSet)

                    Else

                        ' As for Num_CatSet, a condition is built only when none exists under this
                        ' column name.
                        where = New JoinCondition(ColumnNames.CodCatViab_CatSet, _CategSet.Parameters.CodCatViab_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSet_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumSet_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.NumSet_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.NumSet_CatSet, _CategSet.Parameters.NumSet_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContEmpree_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumContEmpree_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.NumContEmpree_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.NumContEmpree_CatSet, _CategSet.Parameters.NumContEmpree_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Set() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmpree_Set) Then

                        where = _clause.JoinConditions(ColumnNames.CodEmpree_Set)

                    Else

                        where = New JoinCondition(ColumnNames.CodEmpree_Set, _CategSet.Parameters.CodEmpree_Set, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Emp_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.Emp_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.Emp_CatSet, _CategSet.Parameters.Emp_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcViab_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CalcViab_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.CalcViab_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.CalcViab_CatSet, _CategSet.Parameters.CalcViab_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Porc_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.Porc_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.Porc_CatSet, _CategSet.Parameters.Porc_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.Anexos_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.Anexos_CatSet, _CategSet.Parameters.Anexos_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.UsrAlt_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.UsrAlt_CatSet, _CategSet.Parameters.UsrAlt_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.DtAlt_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.DtAlt_CatSet, _CategSet.Parameters.DtAlt_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CalcPerm_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CalcPerm_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.CalcPerm_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.CalcPerm_CatSet, _CategSet.Parameters.CalcPerm_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Custo_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Custo_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.Custo_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.Custo_CatSet, _CategSet.Parameters.Custo_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.Tipo_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.Tipo_CatSet, _CategSet.Parameters.Tipo_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DistrProporcional_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DistrProporcional_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.DistrProporcional_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.DistrProporcional_CatSet, _CategSet.Parameters.DistrProporcional_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property VGV_CatSet() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.VGV_CatSet) Then

                        where = _clause.JoinConditions(ColumnNames.VGV_CatSet)

                    Else

                        where = New JoinCondition(ColumnNames.VGV_CatSet, _CategSet.Parameters.VGV_CatSet, "", WhereParameter.Operand.Equal, False, Nothing, "CategSet")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and read by every property for its lookups.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Wraps a single JoinParameter; conditions and result columns added here are stored in it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' JoinsProxy.Item builds a new JoinClause over the stored JoinParameter on each read.
            ' The parameter, not this object, is what lasts.
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Built over the same JoinParameter, so the tear-off and this clause see one
                    ' set of conditions.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Adds a column of the joined table to the result set.
        ''' </summary>
        Public sub AddResultColumn(ByVal ColumnName as String)
            ' The column is recorded on the JoinParameter, not on this clause, so it stays after
            ' the JoinClause object is dropped.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End sub

        Public Sub ClearResultColumn()
            ' Only result columns are cleared; join conditions stay in the JoinParameter.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End sub

        ''' <summary>
        ''' Protected, so only this class or a derived one can call it. It clears the shared
        ''' conditions and this clause's cache. Another JoinClause over the same JoinParameter keeps
        ''' its own cached references.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_CatSet_J = Nothing
            _CodCatViab_CatSet_J = Nothing
            _NumSet_CatSet_J = Nothing
            _NumContEmpree_CatSet_J = Nothing
            _CodEmpree_Set_J = Nothing
            _Emp_CatSet_J = Nothing
            _CalcViab_CatSet_J = Nothing
            _Porc_CatSet_J = Nothing
            _Anexos_CatSet_J = Nothing
            _UsrAlt_CatSet_J = Nothing
            _DtAlt_CatSet_J = Nothing
            _CalcPerm_CatSet_J = Nothing
            _Custo_CatSet_J = Nothing
            _Tipo_CatSet_J = Nothing
            _DistrProporcional_CatSet_J = Nothing
            _VGV_CatSet_J = Nothing
        End sub

        
        ''' <summary>
        ''' Returns the condition for a column and builds one only when none exists under its key,
        ''' so two calls with the same arguments give one condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, _
                                         ByVal ColumnParameter as UAUADODB.Parameter, _
                                         Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

            Dim colname as String
            Dim jc as JoinCondition
            If FromJoinClause is nothing then
                ' With no FromJoinClause the key is the bare column name, so @Num_CatSet gives
                ' Num_CatSet. That is the key the tear-off uses, so both share one condition.
                colname = ColumnParameter.Name.Replace("@","")
            Else
                ' With a FromJoinClause aliased S, @Num_CatSet gives [S].[Num_CatSet]. That key
                ' cannot clash with the bare names the tear-off uses.
                colname = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
                    
            ' Operand is used only when a new condition is made. An existing condition is returned
            ' as it is, whatever Operand is passed.
            If _joinparameter.JoinConditions.ContainsKey(colname) then
                jc = _joinparameter.JoinConditions(colname)
            Else
                jc = New JoinCondition(colname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The condition is stored in the JoinParameter before it is returned, so the
                ' ContainsKey test above finds it on the next call with the same key.
                _joinparameter.AddJoinCondition(jc)
            End If

            return jc

        End Function

        ''' <summary>
        ''' Caches the condition so repeated reads on the same JoinClause skip the lookup.
        ''' </summary>
        Public ReadOnly Property Num_CatSet() As JoinCondition
            Get
                ' The first read goes through TearOff, which may return a condition that another
                ' clause already added for this column.
                if _Num_CatSet_J is nothing then

                     _Num_CatSet_J = TearOff.Num_CatSet
            
                End if
                return  _Num_CatSet_J
            End Get
        End Property

        Public ReadOnly Property CodCatViab_CatSet() As JoinCondition
            Get
                if _CodCatViab_CatSet_J is nothing then

                     _CodCatViab_CatSet_J = TearOff.CodCatViab_CatSet
            
                End if
                return  _CodCatViab_CatSet_J
            End Get
        End Property

        Public ReadOnly Property NumSet_CatSet() As JoinCondition
            Get
                if _NumSet_CatSet_J is nothing then

                     _NumSet_CatSet_J = TearOff.NumSet_CatSet
            
                End if
                return  _NumSet_CatSet_J
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_CatSet() As JoinCondition
            Get
                if _NumContEmpree_CatSet_J is nothing then

                     _NumContEmpree_CatSet_J = TearOff.NumContEmpree_CatSet
            
                End if
                return  _NumContEmpree_CatSet_J
            End Get
        End Property

        Public ReadOnly Property CodEmpree_Set() As JoinCondition
            Get
                if _CodEmpree_Set_J is nothing then

                     _CodEmpree_Set_J = TearOff.CodEmpree_Set
            
                End if
                return  _CodEmpree_Set_J
            End Get
        End Property

        Public ReadOnly Property Emp_CatSet() As JoinCondition
            Get
                if _Emp_CatSet_J is nothing then

                     _Emp_CatSet_J = TearOff.Emp_CatSet
            
                End if
                return  _Emp_CatSet_J
            End Get
        End Property

        Public ReadOnly Property CalcViab_CatSet() As JoinCondition
            Get
                if _CalcViab_CatSet_J is nothing then

                     _CalcViab_CatSet_J = TearOff.CalcViab_CatSet
            
                End if
                return  _CalcViab_CatSet_J
            End Get
        End Property

        Public ReadOnly Property Porc_CatSet() As JoinCondition
            Get
                if _Porc_CatSet_J is nothing then

                     _Porc_CatSet_J = TearOff.Porc_CatSet
            
                End if
                return  _Porc_CatSet_J
            End Get
        End Property

        Public ReadOnly Property Anexos_CatSet() As JoinCondition
            Get
                if _Anexos_CatSet_J is nothing then

                     _Anexos_CatSet_J = TearOff.Anexos_CatSet
            
                End if
                return  _Anexos_CatSet_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CatSet() As JoinCondition
            Get
                if _UsrAlt_CatSet_J is nothing then

                     _UsrAlt_CatSet_J = TearOff.UsrAlt_CatSet
            
                End if
                return  _UsrAlt_CatSet_J
            End Get
        End Property

        Public ReadOnly Property DtAlt_CatSet() As JoinCondition
            Get
                if _DtAlt_CatSet_J is nothing then

                     _DtAlt_CatSet_J = TearOff.DtAlt_CatSet
            
                End if
                return  _DtAlt_CatSet_J
            End Get
        End Property

        Public ReadOnly Property CalcPerm_CatSet() As JoinCondition
            Get
                if _CalcPerm_CatSet_J is nothing then

                     _CalcPerm_CatSet_J = TearOff.CalcPerm_CatSet
            
                End if
                return  _CalcPerm_CatSet_J
            End Get
        End Property

        Public ReadOnly Property Custo_CatSet() As JoinCondition
            Get
                if _Custo_CatSet_J is nothing then

                     _Custo_CatSet_J = TearOff.Custo_CatSet
            
                End if
                return  _Custo_CatSet_J
            End Get
        End Property

        Public ReadOnly Property Tipo_CatSet() As JoinCondition
            Get
                if _Tipo_CatSet_J is nothing then

                     _Tipo_CatSet_J = TearOff.Tipo_CatSet
            
                End if
                return  _Tipo_CatSet_J
            End Get
        End Property

        Public ReadOnly Property DistrProporcional_CatSet() As JoinCondition
            Get
                if _DistrProporcional_CatSet_J is nothing then

                     _DistrProporcional_CatSet_J = TearOff.DistrProporcional_CatSet
            
                End if
                return  _DistrProporcional_CatSet_J
            End Get
        End Property

        Public ReadOnly Property VGV_CatSet() As JoinCondition
            Get
                if _VGV_CatSet_J is nothing then

                     _VGV_CatSet_J = TearOff.VGV_CatSet
            
                End if
                return  _VGV_CatSet_J
            End Get
        End Property

        ''' <summary>
        ''' Each field holds the condition returned on its column's first read and is cleared only
        ''' by ClearJoinConditions.
        ''' </summary>
        Private _Num_CatSet_J As JoinCondition = Nothing
        Private _CodCatViab_CatSet_J As JoinCondition = Nothing
        Private _NumSet_CatSet_J As JoinCondition = Nothing
        Private _NumContEmpree_CatSet_J As JoinCondition = Nothing
        Private _CodEmpree_Set_J As JoinCondition = Nothing
        Private _Emp_CatSet_J As JoinCondition = Nothing
        Private _CalcViab_CatSet_J As JoinCondition = Nothing
        Private _Porc_CatSet_J As JoinCondition = Nothing
        Private _Anexos_CatSet_J As JoinCondition = Nothing
        Private _UsrAlt_CatSet_J As JoinCondition = Nothing
        Private _DtAlt_CatSet_J As JoinCondition = Nothing
        Private _CalcPerm_CatSet_J As JoinCondition = Nothing
        Private _Custo_CatSet_J As JoinCondition = Nothing
        Private _Tipo_CatSet_J As JoinCondition = Nothing
        Private _DistrProporcional_CatSet_J As JoinCondition = Nothing
        Private _VGV_CatSet_J As JoinCondition = Nothing
        ''' <summary>
        ''' The join this clause works on; every condition and result column is stored there.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' List of joins whose indexer returns clauses typed for this table, looked up by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Takes no arguments and adds nothing to the base list.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause on every call, so the conditions cached in a clause last only
        ''' as long as the caller keeps that object. The conditions themselves are stored in the
        ''' shared JoinParameter, keyed by column name, so a repeated lookup finds the condition
        ''' added before. An alias that was never joined gives Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The alias is checked with Contains first, so an unknown alias never reaches
                ' MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' The JoinParameter found under the alias is wrapped in a new clause, so
                    ' conditions added through that clause land in the list the query reads.
                    return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If
            End Get
        End Property
    End Class

#End Region

End Class
