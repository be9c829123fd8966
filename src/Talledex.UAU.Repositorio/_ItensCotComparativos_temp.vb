' Maps the ItensCotComparativos_temp table onto an abstract entity built on DAL.SqlClientEntity
' and ADO-style recordsets. LoadAll and LoadByPrimaryKey fill the base recordset, the typed and s_
' properties read and write the current row through GetField, and GetInfoData copies that row out
' into an ItensCotComparativos_tempInfo. AddNew, Insert, Alter and Delete take an info object, run
' it through ValidaDados and pass it to the base class, while the overridden GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand build their SQL from CreateParameters and the Parameters
' class. The nested WhereClause, AggregateClause and JoinClause builders add conditions to the
' base Query, and each keeps per-column caches that its reset method clears together with the
' query. Two rules hold the pieces together: each parameter name without "@" equals its
' ColumnNames constant, and CreateParameters appends Num_CompTemp last.
Imports DAL = Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized

''' <summary>
''' Entity for the ItensCotComparativos_temp table. Its typed properties read and write the current
''' loaded row. Num_CompTemp is both the key and the identity, so it is filled in by the database
''' and never written on insert.
''' </summary>
Public MustInherit Class _ItensCotComparativos_temp
    Inherits DAL.SqlClientEntity

    ''' <summary>
    ''' The class is MustInherit, so this runs while a derived entity is being constructed.
    ''' QuerySource is set before any other member can run, so LoadAll, LoadByPrimaryKey, the insert
    ''' and delete commands and the where tear-off all read the same table name. Changing the text
    ''' here changes the table for all of them. The join tear-off properties pass their own literal
    ''' "ItensCotComparativos_temp" and would not follow such a change.
    ''' </summary>
    Public Sub New()
        ' QuerySource supplies the table name used in every statement built here.
        Me.QuerySource = "ItensCotComparativos_temp"
    End Sub

    ''' <summary>
    ''' Adds a blank row straight through the base class. It skips ValidaDados and copies no values,
    ''' so the columns are left as the base sets them. The overload that takes an info object is the
    ''' path that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    '=================================================================
    '  Public Function LoadAll() As Boolean
    '=================================================================
    '  Loads all of the records in the database
    '=================================================================
    Public Function LoadAll() As Boolean

        ' Nothing is passed for the parameter dictionary because the statement has no
        ' placeholders. The table name comes from QuerySource, so no caller value enters the SQL
        ' text. The Boolean is the base LoadFromSql result, returned unchanged.
        Dim parameters As ListDictionary = Nothing
        ' Loads every row with no filter and passes Nothing for parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose Num_CompTemp equals the argument. Num_CompTemp is the only primary key
    ''' field, so at most one row can match. The value travels in a ListDictionary keyed by the ADO
    ''' Parameter object. That same dictionary feeds both the declaration text and LoadFromSql, so
    ''' the declared parameter and the bound value cannot drift apart. Because the method is
    ''' Overridable, a derived class can replace the whole lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_CompTemp As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhereClause As String = ""

        ' Parameters.Num_CompTemp builds its Parameter on each read, so this dictionary key is a
        ' Parameter object of its own, paired with the caller's value, for example 42 for a call
        ' LoadByPrimaryKey(42).
        parameters.Add(_ItensCotComparativos_temp.Parameters.Num_CompTemp, Num_CompTemp)

        ' The declaration text for @Num_CompTemp goes ahead of the SELECT, so the value is bound
        ' through the parameter and never written into the SQL text.
        Dim strSQL As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWhereClause is still empty at this point, so the text ends in "WHERE ". The key
        ' predicate is appended next.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhereClause

        ' The predicate comes from the primary key fields, which here are only Num_CompTemp.
        strWhereClause = MyBase.GetWherePrimaryKey()

        ' For a call with 42, the text becomes the declaration for @Num_CompTemp, then "SELECT *
        ' FROM [ItensCotComparativos_temp] WHERE ", then the key predicate from
        ' GetWherePrimaryKey. The number 42 itself is held only in the dictionary.
        strSQL = strSQL + strWhereClause

        ' The Boolean is the base LoadFromSql result, passed through untouched. Nothing here
        ' checks RowCount or EOF, so a caller that needs the row has to look at the cursor after
        ' the call.
        Return MyBase.LoadFromSql(strSQL, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on first use, one per entity. It exposes the column-name constants through a
    ''' COM-visible class, because ColumnNames is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensCotComparativos_tempColumnNames

        ' The field has no initializer, so it is Nothing on a new entity. The first call creates
        ' the holder, and every later call on the same entity returns that same instance.
        If (m_ItensCotComparativos_tempColumnNames Is Nothing) Then
            m_ItensCotComparativos_tempColumnNames = New ItensCotComparativos_tempColumnNames()
        End If

        Return m_ItensCotComparativos_tempColumnNames
    End Function

    ''' <summary>
    ''' Typed accessors for the current row. Each one passes its field slot and its column name to
    ''' GetField.
    ''' </summary>
    Public Overridable Property [Num_CompTemp]() As Integer
        Get
            ' GetField receives the MyFields slot for this column together with the column name,
            ' and GetInteger converts what it returns. The setter hands the same pair to
            ' SetInteger, so reading and writing address one column of the current row.
            Return MyBase.GetInteger(MyBase.GetField([fields].[Num_CompTemp], "Num_CompTemp"))
        End Get
        Set(ByVal Value As Integer)
            ' Setting this on a new row does not choose the stored key, because GetInsertCommand
            ' leaves Num_CompTemp out of the column list and makes its parameter an output.
            MyBase.SetInteger(MyBase.GetField([fields].[Num_CompTemp], "Num_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Short matches the SmallInt parameter in Parameters.Empresa_CompTemp, so values are confined
    ''' to -32768 through 32767 on both sides of the mapping.
    ''' </summary>
    Public Overridable Property [Empresa_CompTemp]() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField([fields].[Empresa_CompTemp], "Empresa_CompTemp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField([fields].[Empresa_CompTemp], "Empresa_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is one of the two string columns that ValidaDadosNotNull checks on an info. That check
    ''' catches only Nothing, so an empty string passes validation and AddNew assigns it as it is.
    ''' </summary>
    Public Overridable Property [Obra_CompTemp]() As String
        Get
            Return MyBase.GetString(MyBase.GetField([fields].[Obra_CompTemp], "Obra_CompTemp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField([fields].[Obra_CompTemp], "Obra_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Integer column bound as SqlDbType.Int. AddNew copies it from the info with no null test,
    ''' unlike the four supplier codes, so only the info's Integer value is carried over and never a
    ''' null.
    ''' </summary>
    Public Overridable Property [NumPed_CompTemp]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField([fields].[NumPed_CompTemp], "NumPed_CompTemp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField([fields].[NumPed_CompTemp], "NumPed_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the second string column that validation checks for Nothing. Its parameter is
    ''' VarChar, and the s_ form stores an empty text as null.
    ''' </summary>
    Public Overridable Property [InsServ_CompTemp]() As String
        Get
            Return MyBase.GetString(MyBase.GetField([fields].[InsServ_CompTemp], "InsServ_CompTemp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField([fields].[InsServ_CompTemp], "InsServ_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the first of the four supplier-code columns that AddNew and GetInfoData treat as
    ''' nullable; the others are CodFornMeta, CodFornFat and CodFornMinGeral. GetInfoData tests
    ''' IsColumnNull before reading this typed property, so a null row value is never read through
    ''' GetInteger there.
    ''' </summary>
    Public Overridable Property [CodFornMin_CompTemp]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField([fields].[CodFornMin_CompTemp], "CodFornMin_CompTemp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField([fields].[CodFornMin_CompTemp], "CodFornMin_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' AddNew and GetInfoData do no null handling for prices. Both copy the Double straight across,
    ''' so each price is read through GetDouble even when the row holds null.
    ''' </summary>
    Public Overridable Property [PrecoMin_CompTemp]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField([fields].[PrecoMin_CompTemp], "PrecoMin_CompTemp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[PrecoMin_CompTemp], "PrecoMin_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Second supplier code with null handling in AddNew and GetInfoData. It is paired with
    ''' PrecoMeta_CompTemp in both copies.
    ''' </summary>
    Public Overridable Property [CodFornMeta_CompTemp]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField([fields].[CodFornMeta_CompTemp], "CodFornMeta_CompTemp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField([fields].[CodFornMeta_CompTemp], "CodFornMeta_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Price copied without a null test in AddNew and GetInfoData, like the other three prices.
    ''' </summary>
    Public Overridable Property [PrecoMeta_CompTemp]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField([fields].[PrecoMeta_CompTemp], "PrecoMeta_CompTemp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[PrecoMeta_CompTemp], "PrecoMeta_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Third nullable supplier code. AddNew sets it to null when the info reports
    ''' CodFornFat_CompTemp as null.
    ''' </summary>
    Public Overridable Property [CodFornFat_CompTemp]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField([fields].[CodFornFat_CompTemp], "CodFornFat_CompTemp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField([fields].[CodFornFat_CompTemp], "CodFornFat_CompTemp"), Value)
        End Set
    End Property
    Public Overridable Property [PrecoFat_CompTemp]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField([fields].[PrecoFat_CompTemp], "PrecoFat_CompTemp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[PrecoFat_CompTemp], "PrecoFat_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This sits between PrecoFat_CompTemp and CodFornMinGeral_CompTemp in CreateParameters, and
    ''' that fixes its place in the insert column list.
    ''' </summary>
    Public Overridable Property [PrecoMinGeral_CompTemp]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField([fields].[PrecoMinGeral_CompTemp], "PrecoMinGeral_CompTemp"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[PrecoMinGeral_CompTemp], "PrecoMinGeral_CompTemp"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the last column before Num_CompTemp in CreateParameters, so it takes the twelfth ?
    ''' in the VALUES list of the insert.
    ''' </summary>
    Public Overridable Property [CodFornMinGeral_CompTemp]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField([fields].[CodFornMinGeral_CompTemp], "CodFornMinGeral_CompTemp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField([fields].[CodFornMinGeral_CompTemp], "CodFornMinGeral_CompTemp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An empty string stands for a null column in both directions: reading a null returns
    ''' String.Empty, and writing String.Empty sets the column to null. Any other text is converted
    ''' and stored through the typed property, so "0" stores zero, not null. The other s_ properties
    ''' follow the same rule.
    ''' </summary>
    Public Overridable Property [s_Num_CompTemp]() As String
        Get
            ' IsColumnNull gets the ColumnNames constant, while GetField below gets a literal.
            ' Both must stay the same text, or the null test and the read would look at different
            ' columns.
            If Me.IsColumnNull(ColumnNames.Num_CompTemp) Then
                Return String.Empty
            Else
                ' Formatting is left to the base GetIntegerAsString, which receives the same Field
                ' and name pair that the typed getter uses.
                Return MyBase.GetIntegerAsString(MyBase.GetField([fields].[Num_CompTemp], "Num_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' also sets the column to null. Only non-empty text reaches the conversion.
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("Num_CompTemp")
            Else
                ' The converted value goes through the typed setter, so it lands on the identity
                ' column of the current row. The insert command still does not send it.
                Me.Num_CompTemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_Empresa_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_CompTemp) Then
                Return String.Empty
            Else
                ' The base conversion is reached only when the column is not null, so it never has
                ' to format a null value.
                Return MyBase.GetShortAsString(MyBase.GetField([fields].[Empresa_CompTemp], "Empresa_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("Empresa_CompTemp")
            Else
                ' The converted value is written through the Short property, so it passes through
                ' SetShort like any direct assignment to Empresa_CompTemp.
                Me.Empresa_CompTemp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_Obra_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField([fields].[Obra_CompTemp], "Obra_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("Obra_CompTemp")
            Else
                ' For a string column, the empty-text rule means an empty Obra_CompTemp cannot be
                ' written through this property; it always becomes null instead.
                Me.Obra_CompTemp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_NumPed_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumPed_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField([fields].[NumPed_CompTemp], "NumPed_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("NumPed_CompTemp")
            Else
                Me.NumPed_CompTemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_InsServ_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.InsServ_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField([fields].[InsServ_CompTemp], "InsServ_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("InsServ_CompTemp")
            Else
                ' As with Obra_CompTemp, an empty InsServ_CompTemp written here is stored as null,
                ' not as an empty string.
                Me.InsServ_CompTemp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_CodFornMin_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodFornMin_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField([fields].[CodFornMin_CompTemp], "CodFornMin_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("CodFornMin_CompTemp")
            Else
                ' A supplier code given as text follows the same rule as the null handling in
                ' AddNew: empty means null, and anything else is converted and stored.
                Me.CodFornMin_CompTemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_PrecoMin_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.PrecoMin_CompTemp) Then
                Return String.Empty
            Else
                ' Prices are formatted by GetDoubleAsString, so the text form of a price depends
                ' on that base method and not on this class.
                Return MyBase.GetDoubleAsString(MyBase.GetField([fields].[PrecoMin_CompTemp], "PrecoMin_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("PrecoMin_CompTemp")
            Else
                ' The converted Double goes through PrecoMin_CompTemp, so it changes only the
                ' current row of the loaded recordset.
                Me.PrecoMin_CompTemp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_CodFornMeta_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodFornMeta_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField([fields].[CodFornMeta_CompTemp], "CodFornMeta_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("CodFornMeta_CompTemp")
            Else
                Me.CodFornMeta_CompTemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_PrecoMeta_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.PrecoMeta_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField([fields].[PrecoMeta_CompTemp], "PrecoMeta_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("PrecoMeta_CompTemp")
            Else
                Me.PrecoMeta_CompTemp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_CodFornFat_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodFornFat_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField([fields].[CodFornFat_CompTemp], "CodFornFat_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("CodFornFat_CompTemp")
            Else
                Me.CodFornFat_CompTemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_PrecoFat_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.PrecoFat_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField([fields].[PrecoFat_CompTemp], "PrecoFat_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("PrecoFat_CompTemp")
            Else
                Me.PrecoFat_CompTemp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_PrecoMinGeral_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.PrecoMinGeral_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField([fields].[PrecoMinGeral_CompTemp], "PrecoMinGeral_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("PrecoMinGeral_CompTemp")
            Else
                Me.PrecoMinGeral_CompTemp = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property [s_CodFornMinGeral_CompTemp]() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodFornMinGeral_CompTemp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField([fields].[CodFornMinGeral_CompTemp], "CodFornMinGeral_CompTemp"))
            End If
        End Get
        Set(ByVal Value As String)
            If ([String].Empty = Value) Then
                MyBase.SetColumnNull("CodFornMinGeral_CompTemp")
            Else
                Me.CodFornMinGeral_CompTemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first use and kept for the life of the entity, so where conditions accumulate
    ''' across calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            ' The clause is built with Me, so every condition it adds goes into this entity's
            ' Query. Another entity instance has its own clause and its own query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first use and kept, so aggregates accumulate until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            ' Built with Me like the where clause, so aggregates go into this entity's Query and
            ' stay there until AggregateClauseReset runs.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every access. Names carry the "@" prefix,
    ''' which GetInsertCommand and AddJoinCondition strip to get the column name, so a name here
    ''' must stay equal to its column in ColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Size 0 is passed for the Int parameters, and only the VarChar parameters pass a length.
        ''' A new CriaADODBAParameter call is made on each read, so GetInsertCommand compares
        ''' parameters by Name rather than by object.
        ''' </summary>
        Public Shared ReadOnly Property [Num_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_CompTemp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' SmallInt matches the Short property and the Short conversions used by
        ''' s_Empresa_CompTemp.
        ''' </summary>
        Public Shared ReadOnly Property [Empresa_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_CompTemp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [Obra_CompTemp]() As UAUADODB.Parameter
            Get
                ' The size argument for Obra_CompTemp is 5.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_CompTemp", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Int parameter for NumPed_CompTemp, which is the third parameter CreateParameters
        ''' appends.
        ''' </summary>
        Public Shared ReadOnly Property [NumPed_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumPed_CompTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [InsServ_CompTemp]() As UAUADODB.Parameter
            Get
                ' The size argument for InsServ_CompTemp is 10.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@InsServ_CompTemp", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' First supplier-code parameter and the fifth in the CreateParameters order.
        ''' </summary>
        Public Shared ReadOnly Property [CodFornMin_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodFornMin_CompTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [PrecoMin_CompTemp]() As UAUADODB.Parameter
            Get
                ' The price parameters use the DataTypeEnum overload with two size arguments
                ' instead of SqlDbType, and the other three prices do the same.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoMin_CompTemp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Its place, seventh in CreateParameters, decides which ? it fills in the insert VALUES
        ''' list.
        ''' </summary>
        Public Shared ReadOnly Property [CodFornMeta_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodFornMeta_CompTemp", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Built in the same DataTypeEnum form as PrecoMin_CompTemp, with the arguments 18 and 6.
        ''' </summary>
        Public Shared ReadOnly Property [PrecoMeta_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoMeta_CompTemp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property [CodFornFat_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodFornFat_CompTemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property [PrecoFat_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoFat_CompTemp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property [PrecoMinGeral_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoMinGeral_CompTemp", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' This is the twelfth and last value parameter in CreateParameters. Num_CompTemp is
        ''' appended after it.
        ''' </summary>
        Public Shared ReadOnly Property [CodFornMinGeral_CompTemp]() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodFornMinGeral_CompTemp", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the matching constant, so the two
    ''' lists must be kept in step.
    ''' </summary>
    <ComClass()> _
    Public Class ItensCotComparativos_tempColumnNames

        ''' <summary>
        ''' Returns the ColumnNames constant, so COM callers and .NET callers use identical text for
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property [Num_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[Num_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [Empresa_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[Empresa_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [Obra_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[Obra_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [NumPed_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[NumPed_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [InsServ_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[InsServ_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [CodFornMin_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[CodFornMin_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [PrecoMin_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[PrecoMin_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [CodFornMeta_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[CodFornMeta_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [PrecoMeta_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[PrecoMeta_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [CodFornFat_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[CodFornFat_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [PrecoFat_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[PrecoFat_CompTemp]
            End Get
        End Property
        Public ReadOnly Property [PrecoMinGeral_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[PrecoMinGeral_CompTemp]
            End Get
        End Property
        ''' <summary>
        ''' This is the last mirror property. A column added to ColumnNames needs a matching
        ''' property here before COM callers can see it.
        ''' </summary>
        Public ReadOnly Property [CodFornMinGeral_CompTemp]() As String
            Get
                Return _ItensCotComparativos_temp.ColumnNames.[CodFornMinGeral_CompTemp]
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each constant must match the database column name and the parameter name without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' These constants are the keys for IsColumnNull, the where and aggregate parameters, the
        ''' join condition lookups, GetPrimaryKeyFields and GetIdentityField.
        ''' </summary>
        Public Const [Num_CompTemp] As String = "Num_CompTemp"
        Public Const [Empresa_CompTemp] As String = "Empresa_CompTemp"
        Public Const [Obra_CompTemp] As String = "Obra_CompTemp"
        Public Const [NumPed_CompTemp] As String = "NumPed_CompTemp"
        Public Const [InsServ_CompTemp] As String = "InsServ_CompTemp"
        Public Const [CodFornMin_CompTemp] As String = "CodFornMin_CompTemp"
        Public Const [PrecoMin_CompTemp] As String = "PrecoMin_CompTemp"
        Public Const [CodFornMeta_CompTemp] As String = "CodFornMeta_CompTemp"
        Public Const [PrecoMeta_CompTemp] As String = "PrecoMeta_CompTemp"
        Public Const [CodFornFat_CompTemp] As String = "CodFornFat_CompTemp"
        Public Const [PrecoFat_CompTemp] As String = "PrecoFat_CompTemp"
        Public Const [PrecoMinGeral_CompTemp] As String = "PrecoMinGeral_CompTemp"
        Public Const [CodFornMinGeral_CompTemp] As String = "CodFornMinGeral_CompTemp"

    End Class

    ''' <summary>
    ''' Holds one ADO Field reference per column, and each slot is handed to GetField together with
    ''' its column name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' The class declares no constructor, so every slot is Nothing when the entity's fields
        ''' holder is created.
        ''' </summary>
        Private m_Num_CompTemp As UAUADODB.Field
        Private m_Empresa_CompTemp As UAUADODB.Field
        Private m_Obra_CompTemp As UAUADODB.Field
        Private m_NumPed_CompTemp As UAUADODB.Field
        Private m_InsServ_CompTemp As UAUADODB.Field
        Private m_CodFornMin_CompTemp As UAUADODB.Field
        Private m_PrecoMin_CompTemp As UAUADODB.Field
        Private m_CodFornMeta_CompTemp As UAUADODB.Field
        Private m_PrecoMeta_CompTemp As UAUADODB.Field
        Private m_CodFornFat_CompTemp As UAUADODB.Field
        Private m_PrecoFat_CompTemp As UAUADODB.Field
        Private m_PrecoMinGeral_CompTemp As UAUADODB.Field
        Private m_CodFornMinGeral_CompTemp As UAUADODB.Field

        ''' <summary>
        ''' Plain get and set around the private slot with no checks, so the slot holds whatever was
        ''' last assigned to it.
        ''' </summary>
        Public Property [Num_CompTemp]() As UAUADODB.Field
            Get
                Return m_Num_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_Num_CompTemp = value
            End Set
        End Property

        Public Property [Empresa_CompTemp]() As UAUADODB.Field
            Get
                Return m_Empresa_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_Empresa_CompTemp = value
            End Set
        End Property

        Public Property [Obra_CompTemp]() As UAUADODB.Field
            Get
                Return m_Obra_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_Obra_CompTemp = value
            End Set
        End Property

        Public Property [NumPed_CompTemp]() As UAUADODB.Field
            Get
                Return m_NumPed_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_NumPed_CompTemp = value
            End Set
        End Property

        Public Property [InsServ_CompTemp]() As UAUADODB.Field
            Get
                Return m_InsServ_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_InsServ_CompTemp = value
            End Set
        End Property

        Public Property [CodFornMin_CompTemp]() As UAUADODB.Field
            Get
                Return m_CodFornMin_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_CodFornMin_CompTemp = value
            End Set
        End Property

        Public Property [PrecoMin_CompTemp]() As UAUADODB.Field
            Get
                Return m_PrecoMin_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_PrecoMin_CompTemp = value
            End Set
        End Property

        Public Property [CodFornMeta_CompTemp]() As UAUADODB.Field
            Get
                Return m_CodFornMeta_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_CodFornMeta_CompTemp = value
            End Set
        End Property

        Public Property [PrecoMeta_CompTemp]() As UAUADODB.Field
            Get
                Return m_PrecoMeta_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_PrecoMeta_CompTemp = value
            End Set
        End Property

        Public Property [CodFornFat_CompTemp]() As UAUADODB.Field
            Get
                Return m_CodFornFat_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_CodFornFat_CompTemp = value
            End Set
        End Property

        Public Property [PrecoFat_CompTemp]() As UAUADODB.Field
            Get
                Return m_PrecoFat_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_PrecoFat_CompTemp = value
            End Set
        End Property

        Public Property [PrecoMinGeral_CompTemp]() As UAUADODB.Field
            Get
                Return m_PrecoMinGeral_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_PrecoMinGeral_CompTemp = value
            End Set
        End Property

        Public Property [CodFornMinGeral_CompTemp]() As UAUADODB.Field
            Get
                Return m_CodFornMinGeral_CompTemp
            End Get
            Set(ByVal value As UAUADODB.Field)
                m_CodFornMinGeral_CompTemp = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Builds where conditions for this entity's query. Conditions stay in the query until
    ''' WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The tear-off is created once per WhereClause and holds a reference back to it, which is
        ''' how its properties reach _entity.Query.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Uncached access: every read adds a fresh condition to the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

#Region "TearOffWhereParameter"

            ''' <summary>
            ''' Keeps the owning WhereClause so that each property can reach that clause's private
            ''' _entity, because a nested class in VB can read the private fields of its outer
            ''' class.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property [Num_CompTemp]() As DAL.WhereParameter
                Get
                    ' Each read of a TearOff property builds a new WhereParameter and adds it to
                    ' the query, so reading it twice adds two conditions. The WhereClause
                    ' properties below cache the first one so that this happens only once per
                    ' column.
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.Num_CompTemp, Parameters.Num_CompTemp, DAL.WhereParameter.Operand.Igual)
                    ' The table name from QuerySource is passed along with the condition, and the
                    ' WhereParameter object passed in is the same one returned to the caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Empresa_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.Empresa_CompTemp, Parameters.Empresa_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Obra_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.Obra_CompTemp, Parameters.Obra_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumPed_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.NumPed_CompTemp, Parameters.NumPed_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [InsServ_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.InsServ_CompTemp, Parameters.InsServ_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornMin_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.CodFornMin_CompTemp, Parameters.CodFornMin_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoMin_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.PrecoMin_CompTemp, Parameters.PrecoMin_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornMeta_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.CodFornMeta_CompTemp, Parameters.CodFornMeta_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoMeta_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.PrecoMeta_CompTemp, Parameters.PrecoMeta_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornFat_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.CodFornFat_CompTemp, Parameters.CodFornFat_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoFat_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.PrecoFat_CompTemp, Parameters.PrecoFat_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoMinGeral_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.PrecoMinGeral_CompTemp, Parameters.PrecoMinGeral_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornMinGeral_CompTemp]() As DAL.WhereParameter
                Get
                    Dim where As DAL.WhereParameter = New DAL.WhereParameter(ColumnNames.CodFornMinGeral_CompTemp, Parameters.CodFornMinGeral_CompTemp, DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
#End Region	

        End Class
#End Region	

        Public ReadOnly Property [Num_CompTemp]() As DAL.WhereParameter 
            Get
                ' The cache makes repeated use of Where.Num_CompTemp refer to one condition
                ' already in the query instead of adding another. The same holds for every column
                ' below.
                If _Num_CompTemp_W Is Nothing Then
                    ' The first read goes through TearOff, which builds the condition and adds it
                    ' to the query. The result is stored before it is returned.
                    _Num_CompTemp_W = TearOff.Num_CompTemp
                End If
                Return _Num_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [Empresa_CompTemp]() As DAL.WhereParameter 
            Get
                If _Empresa_CompTemp_W Is Nothing Then
                    _Empresa_CompTemp_W = TearOff.Empresa_CompTemp
                End If
                Return _Empresa_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [Obra_CompTemp]() As DAL.WhereParameter 
            Get
                If _Obra_CompTemp_W Is Nothing Then
                    _Obra_CompTemp_W = TearOff.Obra_CompTemp
                End If
                Return _Obra_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [NumPed_CompTemp]() As DAL.WhereParameter 
            Get
                If _NumPed_CompTemp_W Is Nothing Then
                    _NumPed_CompTemp_W = TearOff.NumPed_CompTemp
                End If
                Return _NumPed_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [InsServ_CompTemp]() As DAL.WhereParameter 
            Get
                If _InsServ_CompTemp_W Is Nothing Then
                    _InsServ_CompTemp_W = TearOff.InsServ_CompTemp
                End If
                Return _InsServ_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornMin_CompTemp]() As DAL.WhereParameter 
            Get
                If _CodFornMin_CompTemp_W Is Nothing Then
                    _CodFornMin_CompTemp_W = TearOff.CodFornMin_CompTemp
                End If
                Return _CodFornMin_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoMin_CompTemp]() As DAL.WhereParameter 
            Get
                If _PrecoMin_CompTemp_W Is Nothing Then
                    _PrecoMin_CompTemp_W = TearOff.PrecoMin_CompTemp
                End If
                Return _PrecoMin_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornMeta_CompTemp]() As DAL.WhereParameter 
            Get
                If _CodFornMeta_CompTemp_W Is Nothing Then
                    _CodFornMeta_CompTemp_W = TearOff.CodFornMeta_CompTemp
                End If
                Return _CodFornMeta_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoMeta_CompTemp]() As DAL.WhereParameter 
            Get
                If _PrecoMeta_CompTemp_W Is Nothing Then
                    _PrecoMeta_CompTemp_W = TearOff.PrecoMeta_CompTemp
                End If
                Return _PrecoMeta_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornFat_CompTemp]() As DAL.WhereParameter 
            Get
                If _CodFornFat_CompTemp_W Is Nothing Then
                    _CodFornFat_CompTemp_W = TearOff.CodFornFat_CompTemp
                End If
                Return _CodFornFat_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoFat_CompTemp]() As DAL.WhereParameter 
            Get
                If _PrecoFat_CompTemp_W Is Nothing Then
                    _PrecoFat_CompTemp_W = TearOff.PrecoFat_CompTemp
                End If
                Return _PrecoFat_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoMinGeral_CompTemp]() As DAL.WhereParameter 
            Get
                If _PrecoMinGeral_CompTemp_W Is Nothing Then
                    _PrecoMinGeral_CompTemp_W = TearOff.PrecoMinGeral_CompTemp
                End If
                Return _PrecoMinGeral_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornMinGeral_CompTemp]() As DAL.WhereParameter 
            Get
                If _CodFornMinGeral_CompTemp_W Is Nothing Then
                    _CodFornMinGeral_CompTemp_W = TearOff.CodFornMinGeral_CompTemp
                End If
                Return _CodFornMinGeral_CompTemp_W
            End Get
        End Property

        ''' <summary>
        ''' The caches and the query's where list must be cleared together. Clearing only the cache
        ''' leaves the old conditions in the query and lets new ones be added beside them. Flushing
        ''' only the query would leave the properties returning conditions that are no longer in it.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each column cache is cleared, so the next read of that property goes back through
            ' TearOff and adds a fresh condition.
            _Num_CompTemp_W = Nothing
            _Empresa_CompTemp_W = Nothing
            _Obra_CompTemp_W = Nothing
            _NumPed_CompTemp_W = Nothing
            _InsServ_CompTemp_W = Nothing
            _CodFornMin_CompTemp_W = Nothing
            _PrecoMin_CompTemp_W = Nothing
            _CodFornMeta_CompTemp_W = Nothing
            _PrecoMeta_CompTemp_W = Nothing
            _CodFornFat_CompTemp_W = Nothing
            _PrecoFat_CompTemp_W = Nothing
            _PrecoMinGeral_CompTemp_W = Nothing
            _CodFornMinGeral_CompTemp_W = Nothing
            ' FlushWhereParameters also removes conditions that were added straight through
            ' TearOff, because both paths add to the same Query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity is held as a BusinessEntity, so the clause reaches the query only through
        ''' _entity.Query and _entity.QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One cache per column. Each is Nothing until its property is first read, and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _Num_CompTemp_W As DAL.WhereParameter = Nothing
        Private _Empresa_CompTemp_W As DAL.WhereParameter = Nothing
        Private _Obra_CompTemp_W As DAL.WhereParameter = Nothing
        Private _NumPed_CompTemp_W As DAL.WhereParameter = Nothing
        Private _InsServ_CompTemp_W As DAL.WhereParameter = Nothing
        Private _CodFornMin_CompTemp_W As DAL.WhereParameter = Nothing
        Private _PrecoMin_CompTemp_W As DAL.WhereParameter = Nothing
        Private _CodFornMeta_CompTemp_W As DAL.WhereParameter = Nothing
        Private _PrecoMeta_CompTemp_W As DAL.WhereParameter = Nothing
        Private _CodFornFat_CompTemp_W As DAL.WhereParameter = Nothing
        Private _PrecoFat_CompTemp_W As DAL.WhereParameter = Nothing
        Private _PrecoMinGeral_CompTemp_W As DAL.WhereParameter = Nothing
        Private _CodFornMinGeral_CompTemp_W As DAL.WhereParameter = Nothing
			
        Private _entity As DAL.BusinessEntity
        ''' <summary>
        ''' Created on the first read of TearOff and kept. WhereClauseReset leaves it alone, because
        ''' it holds no conditions of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Builds aggregate parameters for this entity's query. They stay in the query until
    ''' AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Takes the owning entity so that its tear-off can add aggregates to that entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' Created once per AggregateClause and reused on every later read.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Uncached access: every read adds a fresh aggregate to the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

		
            Public ReadOnly Property [Num_CompTemp]() As DAL.AggregateParameter
                Get
                    ' Each read adds a new aggregate parameter to the query, so the cached
                    ' properties in AggregateClause exist to make that happen once per column.
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.Num_CompTemp, Parameters.Num_CompTemp)
                    ' Unlike the where tear-off, no table name is passed with the aggregate, only
                    ' the aggregate parameter itself.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Empresa_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.Empresa_CompTemp, Parameters.Empresa_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Obra_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.Obra_CompTemp, Parameters.Obra_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [NumPed_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.NumPed_CompTemp, Parameters.NumPed_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [InsServ_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.InsServ_CompTemp, Parameters.InsServ_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornMin_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.CodFornMin_CompTemp, Parameters.CodFornMin_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoMin_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.PrecoMin_CompTemp, Parameters.PrecoMin_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornMeta_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.CodFornMeta_CompTemp, Parameters.CodFornMeta_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoMeta_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.PrecoMeta_CompTemp, Parameters.PrecoMeta_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornFat_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.CodFornFat_CompTemp, Parameters.CodFornFat_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoFat_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.PrecoFat_CompTemp, Parameters.PrecoFat_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [PrecoMinGeral_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.PrecoMinGeral_CompTemp, Parameters.PrecoMinGeral_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property [CodFornMinGeral_CompTemp]() As DAL.AggregateParameter
                Get
                    Dim where As DAL.AggregateParameter = New DAL.AggregateParameter(ColumnNames.CodFornMinGeral_CompTemp, Parameters.CodFornMinGeral_CompTemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        Public ReadOnly Property [Num_CompTemp]() As DAL.AggregateParameter 
            Get
                ' Cached so that repeated access returns the aggregate already added to the query,
                ' for this and every column below.
                If _Num_CompTemp_W Is Nothing Then
                    ' The first read adds the aggregate through TearOff. Later reads return the
                    ' stored object without touching the query.
                    _Num_CompTemp_W = TearOff.Num_CompTemp
                End If
                Return _Num_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [Empresa_CompTemp]() As DAL.AggregateParameter 
            Get
                If _Empresa_CompTemp_W Is Nothing Then
                    _Empresa_CompTemp_W = TearOff.Empresa_CompTemp
                End If
                Return _Empresa_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [Obra_CompTemp]() As DAL.AggregateParameter 
            Get
                If _Obra_CompTemp_W Is Nothing Then
                    _Obra_CompTemp_W = TearOff.Obra_CompTemp
                End If
                Return _Obra_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [NumPed_CompTemp]() As DAL.AggregateParameter 
            Get
                If _NumPed_CompTemp_W Is Nothing Then
                    _NumPed_CompTemp_W = TearOff.NumPed_CompTemp
                End If
                Return _NumPed_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [InsServ_CompTemp]() As DAL.AggregateParameter 
            Get
                If _InsServ_CompTemp_W Is Nothing Then
                    _InsServ_CompTemp_W = TearOff.InsServ_CompTemp
                End If
                Return _InsServ_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornMin_CompTemp]() As DAL.AggregateParameter 
            Get
                If _CodFornMin_CompTemp_W Is Nothing Then
                    _CodFornMin_CompTemp_W = TearOff.CodFornMin_CompTemp
                End If
                Return _CodFornMin_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoMin_CompTemp]() As DAL.AggregateParameter 
            Get
                If _PrecoMin_CompTemp_W Is Nothing Then
                    _PrecoMin_CompTemp_W = TearOff.PrecoMin_CompTemp
                End If
                Return _PrecoMin_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornMeta_CompTemp]() As DAL.AggregateParameter 
            Get
                If _CodFornMeta_CompTemp_W Is Nothing Then
                    _CodFornMeta_CompTemp_W = TearOff.CodFornMeta_CompTemp
                End If
                Return _CodFornMeta_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoMeta_CompTemp]() As DAL.AggregateParameter 
            Get
                If _PrecoMeta_CompTemp_W Is Nothing Then
                    _PrecoMeta_CompTemp_W = TearOff.PrecoMeta_CompTemp
                End If
                Return _PrecoMeta_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornFat_CompTemp]() As DAL.AggregateParameter 
            Get
                If _CodFornFat_CompTemp_W Is Nothing Then
                    _CodFornFat_CompTemp_W = TearOff.CodFornFat_CompTemp
                End If
                Return _CodFornFat_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoFat_CompTemp]() As DAL.AggregateParameter 
            Get
                If _PrecoFat_CompTemp_W Is Nothing Then
                    _PrecoFat_CompTemp_W = TearOff.PrecoFat_CompTemp
                End If
                Return _PrecoFat_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [PrecoMinGeral_CompTemp]() As DAL.AggregateParameter 
            Get
                If _PrecoMinGeral_CompTemp_W Is Nothing Then
                    _PrecoMinGeral_CompTemp_W = TearOff.PrecoMinGeral_CompTemp
                End If
                Return _PrecoMinGeral_CompTemp_W
            End Get
        End Property

        Public ReadOnly Property [CodFornMinGeral_CompTemp]() As DAL.AggregateParameter 
            Get
                If _CodFornMinGeral_CompTemp_W Is Nothing Then
                    _CodFornMinGeral_CompTemp_W = TearOff.CodFornMinGeral_CompTemp
                End If
                Return _CodFornMinGeral_CompTemp_W
            End Get
        End Property

        ''' <summary>
        ''' This clears the cached aggregates and flushes them from the query in one step, so the
        ''' two never disagree.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Each cache is cleared, so the next read of a property adds a new aggregate through
        ' TearOff.
        _Num_CompTemp_W = Nothing
        _Empresa_CompTemp_W = Nothing
        _Obra_CompTemp_W = Nothing
        _NumPed_CompTemp_W = Nothing
        _InsServ_CompTemp_W = Nothing
        _CodFornMin_CompTemp_W = Nothing
        _PrecoMin_CompTemp_W = Nothing
        _CodFornMeta_CompTemp_W = Nothing
        _PrecoMeta_CompTemp_W = Nothing
        _CodFornFat_CompTemp_W = Nothing
        _PrecoFat_CompTemp_W = Nothing
        _PrecoMinGeral_CompTemp_W = Nothing
        _CodFornMinGeral_CompTemp_W = Nothing
            ' FlushAggregateParameters removes aggregates added directly through TearOff as well
            ' as the cached ones.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Per-column caches, Nothing until the first read and again after AggregateClauseReset.
        ''' </summary>
        Private _Num_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _Empresa_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _Obra_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _NumPed_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _InsServ_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _CodFornMin_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _PrecoMin_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _CodFornMeta_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _PrecoMeta_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _CodFornFat_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _PrecoFat_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _PrecoMinGeral_CompTemp_W As DAL.AggregateParameter = Nothing
        Private _CodFornMinGeral_CompTemp_W As DAL.AggregateParameter = Nothing

        Private _entity As DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class	
	
    ''' <summary>
    ''' Wraps one stored JoinParameter. Conditions are kept in that parameter, keyed by column text.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The wrapper holds the stored JoinParameter itself. Conditions and result columns live in
        ''' it, so two JoinClause wrappers over one alias see the same conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter and not this wrapper, so its lookups go
                    ' to JoinConditions and never consult the _J caches.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is handed on as given, and this class does not check it against
            ' ColumnNames.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only the result columns and leaves the join conditions in place;
            ' ClearJoinConditions handles those.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' This clears the conditions held in the JoinParameter and sets the _J fields back to
        ''' Nothing.
        ''' </summary>
        Protected Overloads Sub ClearJoinConditions()
            ' The dictionary is cleared first and the caches after it, which keeps the two in
            ' step. Without the second part, the properties would keep handing back conditions
            ' that are no longer in JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_CompTemp_J = Nothing
            Me._Empresa_CompTemp_J = Nothing
            Me._Obra_CompTemp_J = Nothing
            Me._NumPed_CompTemp_J = Nothing
            Me._InsServ_CompTemp_J = Nothing
            Me._CodFornMin_CompTemp_J = Nothing
            Me._PrecoMin_CompTemp_J = Nothing
            Me._CodFornMeta_CompTemp_J = Nothing
            Me._PrecoMeta_CompTemp_J = Nothing
            Me._CodFornFat_CompTemp_J = Nothing
            Me._PrecoFat_CompTemp_J = Nothing
            Me._PrecoMinGeral_CompTemp_J = Nothing
            Me._CodFornMinGeral_CompTemp_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Igual) As DAL.JoinCondition

            Dim ColumnName As String
            Dim joincond As DAL.JoinCondition
            ' FromJoinClause decides whether the key is bare or qualified by an alias.
            ' ColumnParameter supplies the column through its Name.
            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare column name, for example
                ' "PrecoMin_CompTemp".
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is qualified by that clause's alias. For example,
                ' alias T1 with parameter "@PrecoMin_CompTemp" gives "[T1].[PrecoMin_CompTemp]".
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Join conditions are keyed by column text. Asking twice for the same column returns
            ' the existing condition instead of adding a second one. A qualified name and a bare
            ' name are different keys, so the same column can be added once under each.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                joincond = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' Conditions built here pass "" and Nothing as their last two arguments. The
                ' tear-off properties pass "" and the table name, so the two kinds of condition
                ' differ in their last argument.
                joincond = New DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincond)

            End If

            ' Returns either the existing condition or the new one. When the condition already
            ' exists, the Operand passed now is ignored, so the first call decides the operand for
            ' that key.
            Return joincond
        End Function

        ''' <summary>
        ''' Caches the condition found or added by the TearOff, so later reads skip the lookup. The
        ''' same holds for every column below.
        ''' </summary>
        Public ReadOnly Property [Num_CompTemp]() As DAL.JoinCondition 
            Get
                If _Num_CompTemp_J Is Nothing Then
                    ' On the first read, TearOff finds or adds the condition under the bare column
                    ' name, and the result is kept in _Num_CompTemp_J.
                    _Num_CompTemp_J = TearOff.Num_CompTemp
                End If
                Return _Num_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [Empresa_CompTemp]() As DAL.JoinCondition 
            Get
                If _Empresa_CompTemp_J Is Nothing Then
                    _Empresa_CompTemp_J = TearOff.Empresa_CompTemp
                End If
                Return _Empresa_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [Obra_CompTemp]() As DAL.JoinCondition 
            Get
                If _Obra_CompTemp_J Is Nothing Then
                    _Obra_CompTemp_J = TearOff.Obra_CompTemp
                End If
                Return _Obra_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [NumPed_CompTemp]() As DAL.JoinCondition 
            Get
                If _NumPed_CompTemp_J Is Nothing Then
                    _NumPed_CompTemp_J = TearOff.NumPed_CompTemp
                End If
                Return _NumPed_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [InsServ_CompTemp]() As DAL.JoinCondition 
            Get
                If _InsServ_CompTemp_J Is Nothing Then
                    _InsServ_CompTemp_J = TearOff.InsServ_CompTemp
                End If
                Return _InsServ_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [CodFornMin_CompTemp]() As DAL.JoinCondition 
            Get
                If _CodFornMin_CompTemp_J Is Nothing Then
                    _CodFornMin_CompTemp_J = TearOff.CodFornMin_CompTemp
                End If
                Return _CodFornMin_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [PrecoMin_CompTemp]() As DAL.JoinCondition 
            Get
                If _PrecoMin_CompTemp_J Is Nothing Then
                    _PrecoMin_CompTemp_J = TearOff.PrecoMin_CompTemp
                End If
                Return _PrecoMin_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [CodFornMeta_CompTemp]() As DAL.JoinCondition 
            Get
                If _CodFornMeta_CompTemp_J Is Nothing Then
                    _CodFornMeta_CompTemp_J = TearOff.CodFornMeta_CompTemp
                End If
                Return _CodFornMeta_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [PrecoMeta_CompTemp]() As DAL.JoinCondition 
            Get
                If _PrecoMeta_CompTemp_J Is Nothing Then
                    _PrecoMeta_CompTemp_J = TearOff.PrecoMeta_CompTemp
                End If
                Return _PrecoMeta_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [CodFornFat_CompTemp]() As DAL.JoinCondition 
            Get
                If _CodFornFat_CompTemp_J Is Nothing Then
                    _CodFornFat_CompTemp_J = TearOff.CodFornFat_CompTemp
                End If
                Return _CodFornFat_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [PrecoFat_CompTemp]() As DAL.JoinCondition 
            Get
                If _PrecoFat_CompTemp_J Is Nothing Then
                    _PrecoFat_CompTemp_J = TearOff.PrecoFat_CompTemp
                End If
                Return _PrecoFat_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [PrecoMinGeral_CompTemp]() As DAL.JoinCondition 
            Get
                If _PrecoMinGeral_CompTemp_J Is Nothing Then
                    _PrecoMinGeral_CompTemp_J = TearOff.PrecoMinGeral_CompTemp
                End If
                Return _PrecoMinGeral_CompTemp_J
            End Get
        End Property

        Public ReadOnly Property [CodFornMinGeral_CompTemp]() As DAL.JoinCondition 
            Get
                If _CodFornMinGeral_CompTemp_J Is Nothing Then
                    _CodFornMinGeral_CompTemp_J = TearOff.CodFornMinGeral_CompTemp
                End If
                Return _CodFornMinGeral_CompTemp_J
            End Get
        End Property

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Looks conditions up by column name before adding, so these properties never create
        ''' duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As DAL.JoinParameter)
                ' Stores the JoinParameter, whose JoinConditions dictionary the properties below
                ' both search and add to.
                Me._clause = clause
            End Sub

		
            Public ReadOnly Property [Num_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    ' The condition is reused by column name, so repeated access never adds a
                    ' duplicate. The last argument is the same text as QuerySource.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_CompTemp) Then
                        ' A condition already stored under the bare name "Num_CompTemp" is
                        ' returned, whether it came from this property or from AddJoinCondition
                        ' called with no source clause.
                        joincond = Me._clause.JoinConditions(ColumnNames.Num_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.Num_CompTemp, Parameters.Num_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [Empresa_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_CompTemp) Then
                        ' The lookup and the constructor both use ColumnNames.Empresa_CompTemp, so
                        ' the key stored now matches the next lookup.
                        joincond = Me._clause.JoinConditions(ColumnNames.Empresa_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.Empresa_CompTemp, Parameters.Empresa_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [Obra_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.Obra_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.Obra_CompTemp, Parameters.Obra_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [NumPed_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPed_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.NumPed_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.NumPed_CompTemp, Parameters.NumPed_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [InsServ_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsServ_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.InsServ_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.InsServ_CompTemp, Parameters.InsServ_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [CodFornMin_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFornMin_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.CodFornMin_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.CodFornMin_CompTemp, Parameters.CodFornMin_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [PrecoMin_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoMin_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.PrecoMin_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.PrecoMin_CompTemp, Parameters.PrecoMin_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [CodFornMeta_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFornMeta_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.CodFornMeta_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.CodFornMeta_CompTemp, Parameters.CodFornMeta_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [PrecoMeta_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoMeta_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.PrecoMeta_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.PrecoMeta_CompTemp, Parameters.PrecoMeta_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [CodFornFat_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFornFat_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.CodFornFat_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.CodFornFat_CompTemp, Parameters.CodFornFat_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [PrecoFat_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoFat_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.PrecoFat_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.PrecoFat_CompTemp, Parameters.PrecoFat_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [PrecoMinGeral_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoMinGeral_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.PrecoMinGeral_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.PrecoMinGeral_CompTemp, Parameters.PrecoMinGeral_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property

            Public ReadOnly Property [CodFornMinGeral_CompTemp]() As DAL.JoinCondition

                Get
                    Dim joincond As DAL.JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFornMinGeral_CompTemp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.CodFornMinGeral_CompTemp)
                    Else
                        joincond = New DAL.JoinCondition(ColumnNames.CodFornMinGeral_CompTemp, Parameters.CodFornMinGeral_CompTemp, "", DAL.WhereParameter.Operand.Igual, False, Nothing, "ItensCotComparativos_temp")
                        Me._clause.AddJoinCondition(joincond)

                    End If

                    Return joincond

                End Get
            End Property


            Private _clause as DAL.JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Per-column caches filled by the properties above and cleared by ClearJoinConditions.
        ''' </summary>
        Private _Num_CompTemp_J As DAL.JoinCondition = Nothing
        Private _Empresa_CompTemp_J As DAL.JoinCondition = Nothing
        Private _Obra_CompTemp_J As DAL.JoinCondition = Nothing
        Private _NumPed_CompTemp_J As DAL.JoinCondition = Nothing
        Private _InsServ_CompTemp_J As DAL.JoinCondition = Nothing
        Private _CodFornMin_CompTemp_J As DAL.JoinCondition = Nothing
        Private _PrecoMin_CompTemp_J As DAL.JoinCondition = Nothing
        Private _CodFornMeta_CompTemp_J As DAL.JoinCondition = Nothing
        Private _PrecoMeta_CompTemp_J As DAL.JoinCondition = Nothing
        Private _CodFornFat_CompTemp_J As DAL.JoinCondition = Nothing
        Private _PrecoFat_CompTemp_J As DAL.JoinCondition = Nothing
        Private _PrecoMinGeral_CompTemp_J As DAL.JoinCondition = Nothing
        Private _CodFornMinGeral_CompTemp_J As DAL.JoinCondition = Nothing
		
        ''' <summary>
        ''' The JoinParameter taken from JoinsProxy. Every method of this wrapper reads or changes
        ''' it.
        ''' </summary>
        Private _joinparameter As DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
			
	''' <summary>
	''' Indexer over the joins registered with the query, returning a wrapper for the alias asked
	''' for.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
    inherits DAL.DynamicQuery.ListJoinsParameter

#Region "ListJoinsParameter"

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains and MyBase.Item both come from ListJoinsParameter, and the alias is the
                ' key for both.
                If Me.Contains(JoinedAlias) Then
                    ' Each lookup wraps the stored join parameter in a new JoinClause. The
                    ' conditions cached in its _J fields last only as long as the caller keeps
                    ' that wrapper. The conditions themselves live in the JoinParameter and are
                    ' found again by column name.
                    Return New JoinClause(MyBase.Item(JoinedAlias))

                Else
                    ' An alias that was never added gives Nothing rather than an error, so the
                    ' result must be checked before use.
                    Return Nothing
                End If
            End Get
        End Property


#End Region

    End Class
	
    ''' <summary>
    ''' Created on first access and kept for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            ' The proxy is created and registered once per entity, and later reads skip both
            ' steps.
            If Me._joins Is Nothing Then

                Me._joins = New JoinsProxy()

                ' The proxy is registered with the query only on first access, and later accesses
                ' return the same proxy. Joins added through it are therefore the ones the query
                ' sees.
                Me.Query.SetJoins(CType(Me._joins, DAL.DynamicQuery.ListJoinsParameter))

            End If

            Return Me._joins
        End Get
    End Property
    ''' <summary>
    ''' This is the single validation entry shared by AddNew, Insert and Alter, so a rule added here
    ''' applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensCotComparativos_tempInfo As ItensCotComparativos_tempInfo)

        ' The Try only rethrows, so any exception from ValidaDadosNotNull, such as
        ' ExceptionValoresInvalidos, reaches AddNew, Insert or Alter unchanged.
        Try

            ValidaDadosNotNull(objItensCotComparativos_tempInfo)


        Catch exception As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before any deletion. It contains no statements, so any key,
    ''' including zero or a negative value, goes through.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_CompTemp As Integer)


    End Sub
    Private Sub ValidaDadosNotNull(ByVal objItensCotComparativos_tempInfo As ItensCotComparativos_tempInfo)


        ' *******************************************************************************
        ' Verifica os campos NOT NULL.
        '		
        ' *******************************************************************************
        Dim ErroMensagemCamposNull As String = ""

        ' ErroMensagemCamposNull starts empty and grows one name at a time. Only a non-empty
        ' result throws, so an info with both strings set returns without error.
        Try           
            ' Only these two string columns are checked, since the numeric ones are value types
            ' and cannot be Nothing. Each missing name is appended with a trailing comma, so when
            ' both are missing the text is "Obra_CompTemp,InsServ_CompTemp,".
            If objItensCotComparativos_tempInfo.Obra_CompTemp Is Nothing Then ErroMensagemCamposNull = ErroMensagemCamposNull + "Obra_CompTemp,"
            If objItensCotComparativos_tempInfo.InsServ_CompTemp Is Nothing Then ErroMensagemCamposNull = ErroMensagemCamposNull + "InsServ_CompTemp,"
            ' The exception is thrown once, after every check, so the caller sees all missing
            ' columns together.
            If ErroMensagemCamposNull <> "" Then Throw New ExceptionValoresInvalidos("", ErroMensagemCamposNull)

        Catch exception As Exception
            ' Throw without an argument rethrows the same exception with its stack trace intact.
            Throw
        End Try

        ' *******************************************************************************
        ' Fim.
        '		
        ' *******************************************************************************

    End Sub

    ''' <summary>
    ''' Puts an info's values into the current row of the loaded recordset and adds a row when
    ''' needed. This method issues no command of its own; Insert is the path that passes the info to
    ''' MyBase.Insert.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensCotComparativos_tempInfo As ItensCotComparativos_tempInfo)

        Try            

            ' Validation runs before any row is added, so an info missing Obra_CompTemp or
            ' InsServ_CompTemp leaves the recordset unchanged.
            ValidaDados(objItensCotComparativos_tempInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If Me.RowCount = 0 Then
                ' Adds the row that the assignments below fill.
                MyBase.AddNew()
            Else
                ' With rows loaded, a row with the info's key is looked for first. When one is
                ' found, the assignments below overwrite it instead of adding a second row with
                ' the same key.
                Me.FindByPrimaryKey(objItensCotComparativos_tempInfo)
                ' FindByPrimaryKey searches by the info's Num_CompTemp. EOF afterwards means no
                ' loaded row has that key.
                If Me.DefaultView.EOF Then

                    ' A new row is added only when the search found nothing. Otherwise the cursor
                    ' stays on the matching row.
                    MyBase.AddNew()                    
                End If
            End If



			
            ' Num_CompTemp is not copied, because it is the identity column and the insert command
            ' leaves it out.
            Me.Empresa_CompTemp = objItensCotComparativos_tempInfo.Empresa_CompTemp
            ' Obra_CompTemp and InsServ_CompTemp cannot be Nothing here, because ValidaDados ran
            ' first and would have thrown.
            Me.Obra_CompTemp = objItensCotComparativos_tempInfo.Obra_CompTemp
            Me.NumPed_CompTemp = objItensCotComparativos_tempInfo.NumPed_CompTemp
            Me.InsServ_CompTemp = objItensCotComparativos_tempInfo.InsServ_CompTemp
            ' Only the four supplier-code columns carry a null over from the info. The prices and
            ' the remaining fields are always assigned a value.
            If objItensCotComparativos_tempInfo.IsColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornMin_CompTemp) Then
                ' The column name comes from the info's ColumnNames, so it has to equal this
                ' entity's column name for the right column to be set to null.
                MyBase.SetColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornMin_CompTemp)
            Else
                Me.CodFornMin_CompTemp = objItensCotComparativos_tempInfo.CodFornMin_CompTemp
            End If
            ' For example, an info whose CodFornMin_CompTemp is null and whose PrecoMin_CompTemp
            ' is 0 leaves the row with a null code and a price of 0, since only the code takes the
            ' null branch.
            Me.PrecoMin_CompTemp = objItensCotComparativos_tempInfo.PrecoMin_CompTemp
            If objItensCotComparativos_tempInfo.IsColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornMeta_CompTemp) Then
                MyBase.SetColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornMeta_CompTemp)
            Else
                Me.CodFornMeta_CompTemp = objItensCotComparativos_tempInfo.CodFornMeta_CompTemp
            End If
            Me.PrecoMeta_CompTemp = objItensCotComparativos_tempInfo.PrecoMeta_CompTemp
            If objItensCotComparativos_tempInfo.IsColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornFat_CompTemp) Then
                MyBase.SetColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornFat_CompTemp)
            Else
                Me.CodFornFat_CompTemp = objItensCotComparativos_tempInfo.CodFornFat_CompTemp
            End If
            Me.PrecoFat_CompTemp = objItensCotComparativos_tempInfo.PrecoFat_CompTemp
            Me.PrecoMinGeral_CompTemp = objItensCotComparativos_tempInfo.PrecoMinGeral_CompTemp
            If objItensCotComparativos_tempInfo.IsColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornMinGeral_CompTemp) Then
                MyBase.SetColumnNull(objItensCotComparativos_tempInfo.ColumnNames.CodFornMinGeral_CompTemp)
            Else
                Me.CodFornMinGeral_CompTemp = objItensCotComparativos_tempInfo.CodFornMinGeral_CompTemp
            End If

        Catch exception As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Validates the info, passes it to the base insert and then reports the key held by the info.
    ''' Unlike AddNew, it does not search the loaded recordset first.
    ''' </summary>
    Public Function Insert(ByVal objItensCotComparativos_tempInfo As ItensCotComparativos_tempInfo) As Int32

        Try

            ' The info is validated before the base insert, so an invalid info never reaches the
            ' database.
            ValidaDados(objItensCotComparativos_tempInfo)
					
            ' GetInsertCommand is the override that marks @Num_CompTemp as output and selects
            ' SCOPE_IDENTITY into it.
            MyBase.Insert(objItensCotComparativos_tempInfo)
            ' This returns whatever Num_CompTemp the info holds after MyBase.Insert has run.
            Return objItensCotComparativos_tempInfo.Num_CompTemp

        Catch exception As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Validates the info and updates from it. GetUpdateCommand binds Num_CompTemp together with
    ''' the other twelve values, so the info's key is part of what is sent.
    ''' </summary>
    Public Sub Alter(ByVal objItensCotComparativos_tempInfo As ItensCotComparativos_tempInfo)

        Try

            ' Updates go through the same not-null checks as inserts.
            ValidaDados(objItensCotComparativos_tempInfo)
					
            MyBase.Alter(objItensCotComparativos_tempInfo)
            
        Catch exception As Exception
            Throw
        End Try

    End Sub
			

    ''' <summary>
    ''' For callers that hold only the key. ValidaDELETE runs twice on this path, once here and once
    ''' inside the overload this method calls.
    ''' </summary>
    Public Sub Delete(ByVal Num_CompTemp As Integer)

        Try
            ValidaDELETE(Num_CompTemp)
					
            ' The delete command uses only Num_CompTemp, so an info holding just the key is
            ' enough.
            Dim objItensCotComparativos_tempInfo As New ItensCotComparativos_tempInfo()
            objItensCotComparativos_tempInfo.Num_CompTemp = Num_CompTemp

            ' The overload also removes the matching loaded row, so deleting by key keeps the
            ' recordset in step with the table as well.
            Delete(objItensCotComparativos_tempInfo)

        Catch exception As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes the table row for the info's key. When rows are loaded, it then removes the matching
    ''' loaded row and keeps the caller's position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objItensCotComparativos_tempInfo As ItensCotComparativos_tempInfo)

        Dim objItensCotComparativos_temp As New ItensCotComparativos_temp   
        Try

            ValidaDELETE(objItensCotComparativos_tempInfo.Num_CompTemp)
					
            ' The database row is removed first, and the in-memory copy is removed afterwards.
            MyBase.Delete(objItensCotComparativos_tempInfo)
            
            ' With no rows loaded there is no in-memory copy to remove.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the current row. Position and filter are saved here and
                ' restored below so that the caller's cursor survives the delete.
                Me.ArmazenarPosicaoEFiltro()
                Dim tmpItensCotComparativos_temp As New ItensCotComparativos_tempInfo
                ' The search uses a fresh info that holds only the key, so the match depends on
                ' Num_CompTemp alone and not on the other values in the caller's info.
                tmpItensCotComparativos_temp.Num_CompTemp = objItensCotComparativos_tempInfo.Num_CompTemp
                Me.FindByPrimaryKey(tmpItensCotComparativos_temp)
                ' EOF here means no loaded row had that key, for example when that row was never
                ' loaded. In that case only the position and filter are restored.
                If Me.DefaultView.EOF = False Then
                    ' The matching loaded row is removed as well, so it does not stay visible
                    ' after the table row is gone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges is limited to the current record, which is the one just
                    ' deleted.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a matching row was found.
                Me.RestaurarPosicaoFiltro()
            End If
            
        Catch exception As Exception
            Throw 
        End Try
        

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. When the cursor is at BOF or EOF, for example after
    ''' loading an empty table, the info comes back with none of its fields assigned.
    ''' </summary>
    Public Function GetInfoData() As ItensCotComparativos_tempInfo

        Dim objItensCotComparativos_tempInfo As New ItensCotComparativos_tempInfo

        ' *******************************************************************************
        ' Copia os valores para o info.
        '		
        ' *******************************************************************************
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

            ' The key is copied as well, so the info can be passed to Alter or Delete for the same
            ' row.
            objItensCotComparativos_tempInfo.Num_CompTemp = Me.Num_CompTemp
            objItensCotComparativos_tempInfo.Empresa_CompTemp = Me.Empresa_CompTemp
            objItensCotComparativos_tempInfo.Obra_CompTemp = Me.Obra_CompTemp
            objItensCotComparativos_tempInfo.NumPed_CompTemp = Me.NumPed_CompTemp
            objItensCotComparativos_tempInfo.InsServ_CompTemp = Me.InsServ_CompTemp
            ' A null supplier code leaves the info's field unset, and the same applies to the
            ' other three codes below.
            If Not Me.IsColumnNull("CodFornMin_CompTemp") Then
                objItensCotComparativos_tempInfo.CodFornMin_CompTemp = Me.CodFornMin_CompTemp
            End If
            ' Prices are copied with no null test, unlike the supplier codes, so a null price is
            ' read through GetDouble.
            objItensCotComparativos_tempInfo.PrecoMin_CompTemp = Me.PrecoMin_CompTemp
            If Not Me.IsColumnNull("CodFornMeta_CompTemp") Then
                objItensCotComparativos_tempInfo.CodFornMeta_CompTemp = Me.CodFornMeta_CompTemp
            End If
            objItensCotComparativos_tempInfo.PrecoMeta_CompTemp = Me.PrecoMeta_CompTemp
            If Not Me.IsColumnNull("CodFornFat_CompTemp") Then
                objItensCotComparativos_tempInfo.CodFornFat_CompTemp = Me.CodFornFat_CompTemp
            End If
            objItensCotComparativos_tempInfo.PrecoFat_CompTemp = Me.PrecoFat_CompTemp
            objItensCotComparativos_tempInfo.PrecoMinGeral_CompTemp = Me.PrecoMinGeral_CompTemp
            If Not Me.IsColumnNull("CodFornMinGeral_CompTemp") Then
                objItensCotComparativos_tempInfo.CodFornMinGeral_CompTemp = Me.CodFornMinGeral_CompTemp
            End If

        End If

        ' The same kind of info comes back whether or not a row was copied. Checking EOF and BOF
        ' before the call tells the two cases apart.
        Return objItensCotComparativos_tempInfo					
        ' *******************************************************************************
        ' Fim.
        '		
        ' *******************************************************************************


    End Function

    ''' <summary>
    ''' Builds the insert command: every column except the identity, then a SELECT that returns the
    ''' new identity through the last parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strColumns As New System.Text.StringBuilder()
        Dim strValues As New System.Text.StringBuilder()

        Dim param As UAUADODB.Parameter

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' After this call the parameters are Empresa_CompTemp through CodFornMinGeral_CompTemp and
        ' then Num_CompTemp, in that order.
        CreateParameters(cmd)

        ' Walks the parameters in the order they were appended, so the column list and the ? list
        ' come out in the same order as the bound values.
        For Each param In cmd.Parameters		

            ' Num_CompTemp is the identity column, so it gets no column and no value placeholder.
            ' The match is by parameter name, and Parameters.Num_CompTemp is evaluated again here
            ' instead of being taken from cmd.
            If param.Name <> _ItensCotComparativos_temp.Parameters.Num_CompTemp.Name Then
                strColumns.Append("[")
                strColumns.Append(param.Name.Replace("@", ""))
                strColumns.Append("],")
                ' The column list and value list each end with a trailing comma. ToString(0,
                ' Length - 1) drops it, so twelve columns give
                ' "[Empresa_CompTemp],...,[CodFornMinGeral_CompTemp]" and
                ' "?,?,?,?,?,?,?,?,?,?,?,?".
                strValues.Append("?,")
            End If

        Next

        param = New UAUADODB.ParameterClass()

        ' Making the key an output parameter lets the value from SCOPE_IDENTITY come back through
        ' it. The lookup is by name, so it depends on Parameters.Num_CompTemp keeping the name
        ' "@Num_CompTemp".
        cmd.Parameters.Item(_ItensCotComparativos_temp.Parameters.Num_CompTemp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' The statement is positional, because each ? is bound to the command's parameters in the
        ' order they were appended. The column list leaves out Num_CompTemp, so the twelve ? in
        ' VALUES take the first twelve parameters. The ? after SELECT takes Num_CompTemp, which
        ' CreateParameters appends last. If Num_CompTemp moved earlier in CreateParameters, every
        ' value would land in the wrong column.
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " +
                        " SELECT {3} = SCOPE_IDENTITY() " +
                        " ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")
        ' For example, the finished text is INSERT INTO [ItensCotComparativos_temp]
        ' ([Empresa_CompTemp],...,[CodFornMinGeral_CompTemp]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY(), with thirteen ? for thirteen parameters.
        Return cmd

    End Function

    ''' <summary>
    ''' The update command binds all thirteen parameters, including the key.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' CreateParameters is reused, so the update sees the same thirteen parameters in the same
        ' order as the insert.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The update text is built from the same thirteen parameters, in the same order, that
        ' CreateParameters appends.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strWhereClause As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key is bound. The WHERE text comes from GetWherePrimaryKey, which is built on
        ' the fields from GetPrimaryKeyFields.
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.Num_CompTemp)

        ' The parameter declarations come first, and the DELETE follows in the same command text.
        cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' For example, the text is the declaration for @Num_CompTemp, then "DELETE FROM
        ' [ItensCotComparativos_temp] WHERE ", then the predicate from GetWherePrimaryKey.
        cmd.CommandText += _
        "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


        Return cmd
    End Function

    ''' <summary>
    ''' Appends all thirteen parameters in one fixed order, shared by the insert and update
    ''' commands. Each parameter name with "@" removed must equal its column name, because
    ''' GetInsertCommand builds the column list from those names.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
					
        ' The twelve value parameters follow the order of the typed properties. GetInsertCommand
        ' reads them back in this order to build its column list, so moving one here moves its
        ' column and its ? together.
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.Empresa_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.Obra_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.NumPed_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.InsServ_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.CodFornMin_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.PrecoMin_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.CodFornMeta_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.PrecoMeta_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.CodFornFat_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.PrecoFat_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.PrecoMinGeral_CompTemp)
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.CodFornMinGeral_CompTemp)
        ' This must stay the last append. The insert text puts its final ? in the SELECT that
        ' returns SCOPE_IDENTITY, and that ? has to line up with this parameter.
        cmd.Parameters.Append(_ItensCotComparativos_temp.Parameters.Num_CompTemp)

    End Sub


    ''' <summary>
    ''' Returns a new one-element array on each call, holding the name "Num_CompTemp".
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' The key is the single column Num_CompTemp, which GetIdentityField also names as the
        ' identity.
        Return New String() {ColumnNames.Num_CompTemp}

    End Function

    ''' <summary>
    ''' Names the column the database fills. It is the same column that GetInsertCommand leaves out
    ''' and reads back through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        Return ColumnNames.Num_CompTemp

    End Function
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with Index. An Index of zero or less gives the first row. An Index at or past RowCount
    ''' steps RowCount - 1 times and leaves the cursor on the last row; for example, RowCount 3 and
    ''' Index 5 make two MoveNext calls.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An Index equal to RowCount also takes this branch. With RowCount 0 the loop runs from 0
        ' to -2, so no MoveNext happens and only Rewind runs.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Negative indexes land here together with zero, so Item(-3) only rewinds.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' For example, Index 2 with RowCount 5 makes MoveNext calls for i = 0 and 1 and
                ' ends on the third row.
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' One field holder per entity, shared by all typed properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created by the Where property on first read and kept for the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created by the Aggregate property on first read and kept until the entity is discarded.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Set by the Joins property, which registers it with the Query at the same moment.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Filled on first use by ColumnNamesCOM.
    ''' </summary>
    Private m_ItensCotComparativos_tempColumnNames As ItensCotComparativos_tempColumnNames
End Class
