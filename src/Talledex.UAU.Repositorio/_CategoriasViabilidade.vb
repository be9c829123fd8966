' Maps the CategoriasViabilidade table onto an entity: twelve column properties read and write the
' current row through base field helpers, and their s_ twins turn an empty string into a null.
' Insert and update commands share one parameter list whose order fixes the insert column list and
' its positional placeholders, while delete binds only the key. Nested Where, Aggregate and Join
' classes register parameters and conditions on the base Query, each built lazily, and Joins hands
' its proxy to the Query on first read. Repository methods validate an info object, then copy it
' into the current row or pass it to base Insert, Alter and Delete, and GetInfoData copies the
' current row back out.
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so only a derived class is instantiated. The table name set in the
''' constructor is the one every SQL statement built here targets. The join tear-off below writes
''' the same table name as a literal, so a rename has to touch both places.
''' </summary>
Public MustInherit Class _CategoriasViabilidade
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot, together with the
    ''' column name, to GetField, and nothing else in this class reads these slots.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Created on the first read of Where and reused after that. Because of this, the
    ''' WhereParameters it caches survive between reads until WhereClauseReset clears them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and reused after that, so its cached
    ''' AggregateParameters persist until AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Filled on the first read of Joins, which is also the moment the proxy is registered through
    ''' Query.SetJoins. Until Joins is read, the query holds no proxy from this class.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Backing field for ColumnNamesCOM, left Nothing until that method is first called.
    ''' </summary>
    Private ColumnNamesCOMVar As CategoriasViabilidadeColumnNames

    ''' <summary>
    ''' QuerySource must be set before any load or command is built. LoadAll, LoadByPrimaryKey and
    ''' the insert and delete commands all splice it into their SQL text, so a derived class that
    ''' changes it redirects every one of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "CategoriasViabilidade"
    End Sub

    ''' <summary>
    ''' Adds a row through the base class only. The overload further down that takes an info object
    ''' also validates the data and fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clauses"
    ''' <summary>
    ''' Loads every row and column of QuerySource without parameters and returns what LoadFromSql
    ''' reports. Unlike LoadByPrimaryKey, this query does not put brackets around the table name.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)
    End Function

    ''' <summary>
    ''' Builds a dictionary holding the single key value, prefixes the SQL with the text
    ''' CriaDeclaracaoParametros makes from that dictionary, then appends a SELECT whose condition
    ''' comes from GetWherePrimaryKey. The same dictionary goes to LoadFromSql, so the declared
    ''' parameters and the bound values come from one source.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodCatViab_cviab As String) As Boolean

        Dim parameters As New ListDictionary
        Dim wherePK As String = ""
        ' The dictionary key is a newly built key parameter and the value is the caller's string,
        ' stored as given even when it is Nothing.
        parameters.Add(_CategoriasViabilidade.Parameters.CodCatViab_cviab, CodCatViab_cviab)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The declaration text has to come first because the SELECT is appended to it. The table
        ' name is bracketed here.
        sql = sql & "SELECT * FROM [" & QuerySource & "] WHERE " & wherePK & GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql, parameters)

    End Function

    ''' <summary>
    ''' Returns a single instance per entity, created on the first call. Callers comparing results
    ''' by reference therefore always see the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As CategoriasViabilidadeColumnNames
        If ColumnNamesCOMVar Is Nothing Then ColumnNamesCOMVar = New CategoriasViabilidadeColumnNames
        Return ColumnNamesCOMVar
    End Function


    ''' <summary>
    ''' Every typed property follows one pattern: it passes this column's slot in fields and its
    ''' ColumnNames constant to GetField, then reads or writes through the base helper for the
    ''' column's type, here GetString and SetString. Renaming a column means changing the constant,
    ''' the parameter name and the MyFields slot together.
    ''' </summary>
    Public Overridable Property CodCatViab_cviab() As System.String
        Get
            Dim field As UAUADODB.Field = GetField(fields.CodCatViab_cviab, ColumnNames.CodCatViab_cviab)
            Return Me.GetString(field)
        End Get
        Set(ByVal Value As System.String)

            Dim field As UAUADODB.Field = GetField(fields.CodCatViab_cviab, ColumnNames.CodCatViab_cviab)
            Me.SetString(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' Same string pattern as CodCatViab_cviab. ValidaDadosNotNull requires this member on the info
    ''' object, along with CodCatViab_cviab and Custo_cviab.
    ''' </summary>
    Public Overridable Property Desc_cviab() As System.String
        Get
            Dim field As UAUADODB.Field = GetField(fields.Desc_cviab, ColumnNames.Desc_cviab)
            Return Me.GetString(field)
        End Get
        Set(ByVal Value As System.String)

            Dim field As UAUADODB.Field = GetField(fields.Desc_cviab, ColumnNames.Desc_cviab)
            Me.SetString(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' Accessed as a String like Desc_cviab, and also required to be non-Nothing on the info object
    ''' by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property Custo_cviab() As System.String
        Get
            Dim field As UAUADODB.Field = GetField(fields.Custo_cviab, ColumnNames.Custo_cviab)
            Return Me.GetString(field)
        End Get
        Set(ByVal Value As System.String)

            Dim field As UAUADODB.Field = GetField(fields.Custo_cviab, ColumnNames.Custo_cviab)
            Me.SetString(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' Byte-typed through GetByte and SetByte, so a value outside 0 to 255 cannot be assigned.
    ''' AddNew and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property Tipo_cviab() As System.Byte
        Get
            Dim field As UAUADODB.Field = GetField(fields.Tipo_cviab, ColumnNames.Tipo_cviab)
            Return Me.GetByte(field)
        End Get
        Set(ByVal Value As System.Byte)

            Dim field As UAUADODB.Field = GetField(fields.Tipo_cviab, ColumnNames.Tipo_cviab)
            Me.SetByte(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' Double-typed. AddNew and GetInfoData check IsColumnNull before copying it, because a Double
    ''' value cannot itself stand for a null.
    ''' </summary>
    Public Overridable Property Porc_cviab() As System.Double
        Get
            Dim field As UAUADODB.Field = GetField(fields.Porc_cviab, ColumnNames.Porc_cviab)
            Return Me.GetDouble(field)
        End Get
        Set(ByVal Value As System.Double)

            Dim field As UAUADODB.Field = GetField(fields.Porc_cviab, ColumnNames.Porc_cviab)
            Me.SetDouble(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' String column that AddNew and GetInfoData copy only when the source is not null.
    ''' </summary>
    Public Overridable Property UsrCad_cviab() As System.String
        Get
            Dim field As UAUADODB.Field = GetField(fields.UsrCad_cviab, ColumnNames.UsrCad_cviab)
            Return Me.GetString(field)
        End Get
        Set(ByVal Value As System.String)

            Dim field As UAUADODB.Field = GetField(fields.UsrCad_cviab, ColumnNames.UsrCad_cviab)
            Me.SetString(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' DateTime column read and written through GetDateTime and SetDateTime. Like the other
    ''' nullable columns, it is copied only when it is not null.
    ''' </summary>
    Public Overridable Property DataCad_cviab() As System.DateTime
        Get
            Dim field As UAUADODB.Field = GetField(fields.DataCad_cviab, ColumnNames.DataCad_cviab)
            Return Me.GetDateTime(field)
        End Get
        Set(ByVal Value As System.DateTime)

            Dim field As UAUADODB.Field = GetField(fields.DataCad_cviab, ColumnNames.DataCad_cviab)
            Me.SetDateTime(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' String column handled like UsrCad_cviab, including the null check on copy.
    ''' </summary>
    Public Overridable Property UsrAlt_cviab() As System.String
        Get
            Dim field As UAUADODB.Field = GetField(fields.UsrAlt_cviab, ColumnNames.UsrAlt_cviab)
            Return Me.GetString(field)
        End Get
        Set(ByVal Value As System.String)

            Dim field As UAUADODB.Field = GetField(fields.UsrAlt_cviab, ColumnNames.UsrAlt_cviab)
            Me.SetString(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' DateTime column handled like DataCad_cviab.
    ''' </summary>
    Public Overridable Property DataAlt_cviab() As System.DateTime
        Get
            Dim field As UAUADODB.Field = GetField(fields.DataAlt_cviab, ColumnNames.DataAlt_cviab)
            Return Me.GetDateTime(field)
        End Get
        Set(ByVal Value As System.DateTime)

            Dim field As UAUADODB.Field = GetField(fields.DataAlt_cviab, ColumnNames.DataAlt_cviab)
            Me.SetDateTime(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' Byte column like Tipo_cviab. Unlike Tipo_cviab, it is copied with a null check in both
    ''' directions.
    ''' </summary>
    Public Overridable Property Anexos_cviab() As System.Byte
        Get
            Dim field As UAUADODB.Field = GetField(fields.Anexos_cviab, ColumnNames.Anexos_cviab)
            Return Me.GetByte(field)
        End Get
        Set(ByVal Value As System.Byte)

            Dim field As UAUADODB.Field = GetField(fields.Anexos_cviab, ColumnNames.Anexos_cviab)
            Me.SetByte(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' Boolean column read through GetBoolean. AddNew and GetInfoData copy it without a null check,
    ''' unlike the Byte and Double columns that have one.
    ''' </summary>
    Public Overridable Property VGV_cviab() As System.Boolean
        Get
            Dim field As UAUADODB.Field = GetField(fields.VGV_cviab, ColumnNames.VGV_cviab)
            Return Me.GetBoolean(field)
        End Get
        Set(ByVal Value As System.Boolean)

            Dim field As UAUADODB.Field = GetField(fields.VGV_cviab, ColumnNames.VGV_cviab)
            Me.SetBoolean(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' Boolean column handled exactly like VGV_cviab.
    ''' </summary>
    Public Overridable Property AtInat_cviab() As System.Boolean
        Get
            Dim field As UAUADODB.Field = GetField(fields.AtInat_cviab, ColumnNames.AtInat_cviab)
            Return Me.GetBoolean(field)
        End Get
        Set(ByVal Value As System.Boolean)

            Dim field As UAUADODB.Field = GetField(fields.AtInat_cviab, ColumnNames.AtInat_cviab)
            Me.SetBoolean(field, Value)

        End Set
    End Property

    ''' <summary>
    ''' String-form twin of the typed property. When the column is null the getter returns
    ''' String.Empty without calling GetField; otherwise it returns the text from GetStringAsString.
    ''' The setter treats String.Empty as a request to null the column, and since VB string equality
    ''' counts Nothing as equal to String.Empty, assigning Nothing nulls it too. Any other text goes
    ''' through SetStringAsString and is stored through the typed property.
    ''' </summary>
    Public Overridable Property s_CodCatViab_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.CodCatViab_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.CodCatViab_cviab, ColumnNames.CodCatViab_cviab)
                Return Me.GetStringAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodCatViab_cviab)
            Else
                Me.CodCatViab_cviab = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping as s_CodCatViab_cviab. Note that assigning "" here nulls a column
    ''' that the info-object validation requires to be non-Nothing.
    ''' </summary>
    Public Overridable Property s_Desc_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Desc_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.Desc_cviab, ColumnNames.Desc_cviab)
                Return Me.GetStringAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Desc_cviab)
            Else
                Me.Desc_cviab = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Custo_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Custo_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.Custo_cviab, ColumnNames.Custo_cviab)
                Return Me.GetStringAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Custo_cviab)
            Else
                Me.Custo_cviab = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Worked case: s_Tipo_cviab = "" nulls Tipo_cviab, while s_Tipo_cviab = "7" passes "7" to
    ''' SetByteAsString and sends the result through the Byte setter. How the text is parsed is left
    ''' entirely to that helper.
    ''' </summary>
    Public Overridable Property s_Tipo_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.Tipo_cviab, ColumnNames.Tipo_cviab)
                Return Me.GetByteAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_cviab)
            Else
                Me.Tipo_cviab = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null Porc_cviab reads back as "" here, whereas the typed Porc_cviab getter passes the null
    ''' field straight to GetDouble.
    ''' </summary>
    Public Overridable Property s_Porc_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Porc_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.Porc_cviab, ColumnNames.Porc_cviab)
                Return Me.GetDoubleAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Porc_cviab)
            Else
                Me.Porc_cviab = SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.UsrCad_cviab, ColumnNames.UsrCad_cviab)
                Return Me.GetStringAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_cviab)
            Else
                Me.UsrCad_cviab = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text becomes a DateTime through SetDateTimeAsString, so the formats accepted are whatever
    ''' that helper accepts. An empty string nulls the column.
    ''' </summary>
    Public Overridable Property s_DataCad_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.DataCad_cviab, ColumnNames.DataCad_cviab)
                Return Me.GetDateTimeAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_cviab)
            Else
                Me.DataCad_cviab = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.UsrAlt_cviab, ColumnNames.UsrAlt_cviab)
                Return Me.GetStringAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_cviab)
            Else
                Me.UsrAlt_cviab = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.DataAlt_cviab, ColumnNames.DataAlt_cviab)
                Return Me.GetDateTimeAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_cviab)
            Else
                Me.DataAlt_cviab = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte twin like s_Tipo_cviab, reading through GetByteAsString.
    ''' </summary>
    Public Overridable Property s_Anexos_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.Anexos_cviab, ColumnNames.Anexos_cviab)
                Return Me.GetByteAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_cviab)
            Else
                Me.Anexos_cviab = SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Through this twin a Boolean column can be set to null, which the typed VGV_cviab property
    ''' cannot express.
    ''' </summary>
    Public Overridable Property s_VGV_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.VGV_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.VGV_cviab, ColumnNames.VGV_cviab)
                Return Me.GetBooleanAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.VGV_cviab)
            Else
                Me.VGV_cviab = SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean twin handled like s_VGV_cviab.
    ''' </summary>
    Public Overridable Property s_AtInat_cviab() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_cviab) Then
                Return String.Empty
            Else
                Dim field As UAUADODB.Field = GetField(fields.AtInat_cviab, ColumnNames.AtInat_cviab)
                Return Me.GetBooleanAsString(field)
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.AtInat_cviab)
            Else
                Me.AtInat_cviab = SetBooleanAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Built once per entity and bound to Me. Its cached column properties register a parameter
    ''' with this entity's Query the first time each one is read.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then _whereClause = New WhereClause(Me)
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Built once per entity and bound to Me. Each cached column property adds an aggregate
    ''' parameter to the Query the first time it is read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then _aggregateClause = New AggregateClause(Me)
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Calls CreateParameters to append all twelve parameters, then derives the column list from
    ''' their names and adds one "?" per parameter. Placeholders are positional, so values bind in
    ''' the order CreateParameters appends them. CreateParameters always appends twelve, so trimming
    ''' the last comma never meets an empty builder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim strNameFields As StringBuilder = New StringBuilder
        Dim strParametros As StringBuilder = New StringBuilder

        ' The @ is stripped and the name is bracketed, so each parameter name minus @ has to equal
        ' a real column name.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            strNameFields.Append("[")
            strNameFields.Append(parameter.Name.Replace("@", ""))
            strNameFields.Append("],")
            strParametros.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With two parameters @A and @B, the
        ' text would become INSERT INTO [table] ([A],[B]) VALUES (?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strNameFields.ToString(0, strNameFields.Length - 1), strParametros.ToString(0, strParametros.Length - 1))
        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same twelve parameters as the insert command; the SQL text comes from the base
    ''' GetSQLUpdate given that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameter. The declaration text is assigned first and the DELETE is
    ''' appended after it, with its condition from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strWherePK As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodCatViab_cviab)

        ' This assignment replaces any earlier text and the next line appends with &=, so swapping
        ' the two lines would lose the declaration.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here fixes both the insert column order and the placeholder binding. Adding
    ''' a column means adding it here as well as in Parameters, ColumnNames, MyFields and the clause
    ''' classes.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.CodCatViab_cviab)
        cmd.Parameters.Append(Parameters.Desc_cviab)
        cmd.Parameters.Append(Parameters.Custo_cviab)
        cmd.Parameters.Append(Parameters.Tipo_cviab)
        cmd.Parameters.Append(Parameters.Porc_cviab)
        cmd.Parameters.Append(Parameters.UsrCad_cviab)
        cmd.Parameters.Append(Parameters.DataCad_cviab)
        cmd.Parameters.Append(Parameters.UsrAlt_cviab)
        cmd.Parameters.Append(Parameters.DataAlt_cviab)
        cmd.Parameters.Append(Parameters.Anexos_cviab)
        cmd.Parameters.Append(Parameters.VGV_cviab)
        cmd.Parameters.Append(Parameters.AtInat_cviab)

    End Sub

    ''' <summary>
    ''' A single key column. The key-based SQL in this class binds only CodCatViab_cviab, which
    ''' matches this one entry.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.CodCatViab_cviab}
    End Function

    ''' <summary>
    ''' This positions the cursor by rewinding and stepping forward, so the cost grows with Index.
    ''' Index 3 rewinds and then calls MoveNext three times, landing on the fourth row. Zero or a
    ''' negative value stays on the first row. An Index of RowCount or more steps RowCount - 1
    ''' times, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Also covers an empty set. With RowCount 0, any Index of 0 or more lands here, Rewind
        ' runs, and the loop from 0 to -2 never executes.
        If Index >= RowCount Then
            Me.Rewind()
            For i As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()

        ' Bounds are inclusive, so the loop runs Index times. By this point Index lies between 1
        ' and RowCount - 1.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#End Region


#Region "Where Clause"

#End Region


#Region "Aggregate Clause"

#End Region


#Region "Parameters"

    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read, passing a name, a type and
    ''' extra arguments. Callers therefore get the result of a fresh call each time rather than a
    ''' stored field.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property CodCatViab_cviab() As UAUADODB.Parameter
            Get
                ' The name minus @ becomes the insert column name in GetInsertCommand, so it must
                ' match ColumnNames.CodCatViab_cviab.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCatViab_cviab", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_cviab", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Custo_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Custo_cviab", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_cviab", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Porc_cviab() As UAUADODB.Parameter
            Get
                ' Unlike its siblings, this one passes a DataTypeEnum value and two trailing
                ' numbers instead of a SqlDbType and one number. That is a different overload of
                ' the same helper.
                Return UAUADODBUtil.CriaADODBAParameter("@Porc_cviab", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cviab", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cviab", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cviab", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_cviab", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cviab", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VGV_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VGV_cviab", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_cviab() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cviab", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' COM-exposed class whose instance properties return the same strings as the ColumnNames
    ''' constants. ColumnNamesCOM hands out one instance of it per entity.
    ''' </summary>
    <ComClass()> Public Class CategoriasViabilidadeColumnNames

        Public ReadOnly Property CodCatViab_cviab() As System.String
            Get
                Return "CodCatViab_cviab"
            End Get
        End Property
        Public ReadOnly Property Desc_cviab() As System.String
            Get
                Return "Desc_cviab"
            End Get
        End Property
        Public ReadOnly Property Custo_cviab() As System.String
            Get
                Return "Custo_cviab"
            End Get
        End Property
        Public ReadOnly Property Tipo_cviab() As System.String
            Get
                Return "Tipo_cviab"
            End Get
        End Property
        Public ReadOnly Property Porc_cviab() As System.String
            Get
                Return "Porc_cviab"
            End Get
        End Property
        Public ReadOnly Property UsrCad_cviab() As System.String
            Get
                Return "UsrCad_cviab"
            End Get
        End Property
        Public ReadOnly Property DataCad_cviab() As System.String
            Get
                Return "DataCad_cviab"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_cviab() As System.String
            Get
                Return "UsrAlt_cviab"
            End Get
        End Property
        Public ReadOnly Property DataAlt_cviab() As System.String
            Get
                Return "DataAlt_cviab"
            End Get
        End Property
        Public ReadOnly Property Anexos_cviab() As System.String
            Get
                Return "Anexos_cviab"
            End Get
        End Property
        Public ReadOnly Property VGV_cviab() As System.String
            Get
                Return "VGV_cviab"
            End Get
        End Property
        Public ReadOnly Property AtInat_cviab() As System.String
            Get
                Return "AtInat_cviab"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Constants that serve as column names for GetField, IsColumnNull, SetColumnNull and the
    ''' WhereParameter and AggregateParameter constructors. GetInfoData spells the same names as
    ''' literals, so those literals have to stay equal to these values.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const CodCatViab_cviab As String = "CodCatViab_cviab"
        Public Const Desc_cviab As String = "Desc_cviab"
        Public Const Custo_cviab As String = "Custo_cviab"
        Public Const Tipo_cviab As String = "Tipo_cviab"
        Public Const Porc_cviab As String = "Porc_cviab"
        Public Const UsrCad_cviab As String = "UsrCad_cviab"
        Public Const DataCad_cviab As String = "DataCad_cviab"
        Public Const UsrAlt_cviab As String = "UsrAlt_cviab"
        Public Const DataAlt_cviab As String = "DataAlt_cviab"
        Public Const Anexos_cviab As String = "Anexos_cviab"
        Public Const VGV_cviab As String = "VGV_cviab"
        Public Const AtInat_cviab As String = "AtInat_cviab"
    End Class

#End Region


    ''' <summary>
    ''' One Field slot per column, handed to GetField by the typed properties. The auto-properties
    ''' start as Nothing.
    ''' </summary>
    Private Class MyFields

        Public Property CodCatViab_cviab As UAUADODB.Field
        Public Property Desc_cviab As UAUADODB.Field
        Public Property Custo_cviab As UAUADODB.Field
        Public Property Tipo_cviab As UAUADODB.Field
        Public Property Porc_cviab As UAUADODB.Field
        Public Property UsrCad_cviab As UAUADODB.Field
        Public Property DataCad_cviab As UAUADODB.Field
        Public Property UsrAlt_cviab As UAUADODB.Field
        Public Property DataAlt_cviab As UAUADODB.Field
        Public Property Anexos_cviab As UAUADODB.Field
        Public Property VGV_cviab As UAUADODB.Field
        Public Property AtInat_cviab As UAUADODB.Field
    End Class

#Region "WhereClause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Cached properties register a parameter once
    ''' per column, while the TearOff registers a new one on every read. WhereClauseReset clears
    ''' both the cache and the query.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every property read creates a new WhereParameter with the Equal operand and adds it to
        ''' the entity's Query under QuerySource. Reading the same property twice adds two
        ''' parameters.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me.clause = clause
            End Sub


            Public ReadOnly Property CodCatViab_cviab() As WhereParameter
                Get
                    ' The column name and a new parameter definition are paired here, and the
                    ' operand is fixed to Equal when the parameter is created.
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.CodCatViab_cviab, Parameters.CodCatViab_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property Desc_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.Desc_cviab, Parameters.Desc_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property Custo_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.Custo_cviab, Parameters.Custo_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property Tipo_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.Tipo_cviab, Parameters.Tipo_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property Porc_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.Porc_cviab, Parameters.Porc_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property UsrCad_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cviab, Parameters.UsrCad_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property DataCad_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.DataCad_cviab, Parameters.DataCad_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_cviab, Parameters.UsrAlt_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property DataAlt_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.DataAlt_cviab, Parameters.DataAlt_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property Anexos_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.Anexos_cviab, Parameters.Anexos_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property VGV_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.VGV_cviab, Parameters.VGV_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            Public ReadOnly Property AtInat_cviab() As WhereParameter
                Get
                    Dim where__ As WhereParameter = New WhereParameter(ColumnNames.AtInat_cviab, Parameters.AtInat_cviab, WhereParameter.Operand.Equal)
                    Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where__)
                    Return where__
                End Get
            End Property

            ''' <summary>
            ''' Back-reference used to reach the entity and its Query; set once by the constructor.
            ''' </summary>
            Private clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Keeps the entity whose Query and QuerySource the tear-off uses. Taking a BusinessEntity
        ''' means the parameters go to whatever entity is passed in.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, created on first use.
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
        ''' The first read goes through TearOff, which registers the parameter; later reads return
        ''' the cached object without registering again. Example: reading Where.Desc_cviab three
        ''' times registers once, while reading Where.TearOff.Desc_cviab three times registers three
        ''' parameters.
        ''' </summary>
        Public ReadOnly Property CodCatViab_cviab() As WhereParameter
            Get
                If _CodCatViab_cviab_W Is Nothing Then
                    _CodCatViab_cviab_W = TearOff.CodCatViab_cviab
                End If
                Return _CodCatViab_cviab_W
            End Get
        End Property

        Public ReadOnly Property Desc_cviab() As WhereParameter
            Get
                If _Desc_cviab_W Is Nothing Then
                    _Desc_cviab_W = TearOff.Desc_cviab
                End If
                Return _Desc_cviab_W
            End Get
        End Property

        Public ReadOnly Property Custo_cviab() As WhereParameter
            Get
                If _Custo_cviab_W Is Nothing Then
                    _Custo_cviab_W = TearOff.Custo_cviab
                End If
                Return _Custo_cviab_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cviab() As WhereParameter
            Get
                If _Tipo_cviab_W Is Nothing Then
                    _Tipo_cviab_W = TearOff.Tipo_cviab
                End If
                Return _Tipo_cviab_W
            End Get
        End Property

        Public ReadOnly Property Porc_cviab() As WhereParameter
            Get
                If _Porc_cviab_W Is Nothing Then
                    _Porc_cviab_W = TearOff.Porc_cviab
                End If
                Return _Porc_cviab_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cviab() As WhereParameter
            Get
                If _UsrCad_cviab_W Is Nothing Then
                    _UsrCad_cviab_W = TearOff.UsrCad_cviab
                End If
                Return _UsrCad_cviab_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cviab() As WhereParameter
            Get
                If _DataCad_cviab_W Is Nothing Then
                    _DataCad_cviab_W = TearOff.DataCad_cviab
                End If
                Return _DataCad_cviab_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cviab() As WhereParameter
            Get
                If _UsrAlt_cviab_W Is Nothing Then
                    _UsrAlt_cviab_W = TearOff.UsrAlt_cviab
                End If
                Return _UsrAlt_cviab_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_cviab() As WhereParameter
            Get
                If _DataAlt_cviab_W Is Nothing Then
                    _DataAlt_cviab_W = TearOff.DataAlt_cviab
                End If
                Return _DataAlt_cviab_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cviab() As WhereParameter
            Get
                If _Anexos_cviab_W Is Nothing Then
                    _Anexos_cviab_W = TearOff.Anexos_cviab
                End If
                Return _Anexos_cviab_W
            End Get
        End Property

        Public ReadOnly Property VGV_cviab() As WhereParameter
            Get
                If _VGV_cviab_W Is Nothing Then
                    _VGV_cviab_W = TearOff.VGV_cviab
                End If
                Return _VGV_cviab_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cviab() As WhereParameter
            Get
                If _AtInat_cviab_W Is Nothing Then
                    _AtInat_cviab_W = TearOff.AtInat_cviab
                End If
                Return _AtInat_cviab_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached parameter and then flushes the query's where parameters. If only the
        ''' cache were cleared, the next read would register another parameter alongside the ones
        ''' the query still holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodCatViab_cviab_W = Nothing
            _Desc_cviab_W = Nothing
            _Custo_cviab_W = Nothing
            _Tipo_cviab_W = Nothing
            _Porc_cviab_W = Nothing
            _UsrCad_cviab_W = Nothing
            _DataCad_cviab_W = Nothing
            _UsrAlt_cviab_W = Nothing
            _DataAlt_cviab_W = Nothing
            _Anexos_cviab_W = Nothing
            _VGV_cviab_W = Nothing
            _AtInat_cviab_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _CodCatViab_cviab_W As WhereParameter = Nothing
        Private _Desc_cviab_W As WhereParameter = Nothing
        Private _Custo_cviab_W As WhereParameter = Nothing
        Private _Tipo_cviab_W As WhereParameter = Nothing
        Private _Porc_cviab_W As WhereParameter = Nothing
        Private _UsrCad_cviab_W As WhereParameter = Nothing
        Private _DataCad_cviab_W As WhereParameter = Nothing
        Private _UsrAlt_cviab_W As WhereParameter = Nothing
        Private _DataAlt_cviab_W As WhereParameter = Nothing
        Private _Anexos_cviab_W As WhereParameter = Nothing
        Private _VGV_cviab_W As WhereParameter = Nothing
        Private _AtInat_cviab_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy pattern as WhereClause, but it calls AddAggregateParameter, which takes no
    ''' QuerySource argument, and it has its own reset.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every read creates a new AggregateParameter and adds it to the Query. The local variable
        ''' is named where even though it holds an aggregate parameter.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me.clause = clause
            End Sub


            Public ReadOnly Property CodCatViab_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCatViab_cviab, Parameters.CodCatViab_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_cviab, Parameters.Desc_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Custo_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Custo_cviab, Parameters.Custo_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cviab, Parameters.Tipo_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_cviab, Parameters.Porc_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cviab, Parameters.UsrCad_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cviab, Parameters.DataCad_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_cviab, Parameters.UsrAlt_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_cviab, Parameters.DataAlt_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cviab, Parameters.Anexos_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VGV_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VGV_cviab, Parameters.VGV_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cviab() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_cviab, Parameters.AtInat_cviab)
                    Me.clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private clause As AggregateClause
        End Class

        ''' <summary>
        ''' One aggregate tear-off per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads add a single aggregate parameter for
        ''' this column until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property CodCatViab_cviab() As AggregateParameter
            Get
                If _CodCatViab_cviab_W Is Nothing Then
                    _CodCatViab_cviab_W = TearOff.CodCatViab_cviab
                End If
                Return _CodCatViab_cviab_W
            End Get
        End Property

        Public ReadOnly Property Desc_cviab() As AggregateParameter
            Get
                If _Desc_cviab_W Is Nothing Then
                    _Desc_cviab_W = TearOff.Desc_cviab
                End If
                Return _Desc_cviab_W
            End Get
        End Property

        Public ReadOnly Property Custo_cviab() As AggregateParameter
            Get
                If _Custo_cviab_W Is Nothing Then
                    _Custo_cviab_W = TearOff.Custo_cviab
                End If
                Return _Custo_cviab_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cviab() As AggregateParameter
            Get
                If _Tipo_cviab_W Is Nothing Then
                    _Tipo_cviab_W = TearOff.Tipo_cviab
                End If
                Return _Tipo_cviab_W
            End Get
        End Property

        Public ReadOnly Property Porc_cviab() As AggregateParameter
            Get
                If _Porc_cviab_W Is Nothing Then
                    _Porc_cviab_W = TearOff.Porc_cviab
                End If
                Return _Porc_cviab_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cviab() As AggregateParameter
            Get
                If _UsrCad_cviab_W Is Nothing Then
                    _UsrCad_cviab_W = TearOff.UsrCad_cviab
                End If
                Return _UsrCad_cviab_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cviab() As AggregateParameter
            Get
                If _DataCad_cviab_W Is Nothing Then
                    _DataCad_cviab_W = TearOff.DataCad_cviab
                End If
                Return _DataCad_cviab_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cviab() As AggregateParameter
            Get
                If _UsrAlt_cviab_W Is Nothing Then
                    _UsrAlt_cviab_W = TearOff.UsrAlt_cviab
                End If
                Return _UsrAlt_cviab_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_cviab() As AggregateParameter
            Get
                If _DataAlt_cviab_W Is Nothing Then
                    _DataAlt_cviab_W = TearOff.DataAlt_cviab
                End If
                Return _DataAlt_cviab_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cviab() As AggregateParameter
            Get
                If _Anexos_cviab_W Is Nothing Then
                    _Anexos_cviab_W = TearOff.Anexos_cviab
                End If
                Return _Anexos_cviab_W
            End Get
        End Property

        Public ReadOnly Property VGV_cviab() As AggregateParameter
            Get
                If _VGV_cviab_W Is Nothing Then
                    _VGV_cviab_W = TearOff.VGV_cviab
                End If
                Return _VGV_cviab_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cviab() As AggregateParameter
            Get
                If _AtInat_cviab_W Is Nothing Then
                    _AtInat_cviab_W = TearOff.AtInat_cviab
                End If
                Return _AtInat_cviab_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached aggregate parameter, then flushes the query's aggregate list so that
        ''' the cache and the query agree again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodCatViab_cviab_W = Nothing
            _Desc_cviab_W = Nothing
            _Custo_cviab_W = Nothing
            _Tipo_cviab_W = Nothing
            _Porc_cviab_W = Nothing
            _UsrCad_cviab_W = Nothing
            _DataCad_cviab_W = Nothing
            _UsrAlt_cviab_W = Nothing
            _DataAlt_cviab_W = Nothing
            _Anexos_cviab_W = Nothing
            _VGV_cviab_W = Nothing
            _AtInat_cviab_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _CodCatViab_cviab_W As AggregateParameter = Nothing
        Private _Desc_cviab_W As AggregateParameter = Nothing
        Private _Custo_cviab_W As AggregateParameter = Nothing
        Private _Tipo_cviab_W As AggregateParameter = Nothing
        Private _Porc_cviab_W As AggregateParameter = Nothing
        Private _UsrCad_cviab_W As AggregateParameter = Nothing
        Private _DataCad_cviab_W As AggregateParameter = Nothing
        Private _UsrAlt_cviab_W As AggregateParameter = Nothing
        Private _DataAlt_cviab_W As AggregateParameter = Nothing
        Private _Anexos_cviab_W As AggregateParameter = Nothing
        Private _VGV_cviab_W As AggregateParameter = Nothing
        Private _AtInat_cviab_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter


    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps a JoinParameter. Conditions live in that parameter's JoinConditions dictionary, so
    ''' every JoinClause built over the same JoinParameter sees the same conditions.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Unlike the where tear-off, this one looks up an existing condition by column name and
        ''' creates and adds one only when none is found. Repeated reads therefore never duplicate a
        ''' condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me.clause = clause
            End Sub

            Public ReadOnly Property CodCatViab_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the bare column name, which is also the first argument of
                    ' the JoinCondition created below. Both must stay the same string for the
                    ' lookup to hit.
                    If Me.clause.JoinConditions.ContainsKey("CodCatViab_cviab") Then
                        where = Me.clause.JoinConditions("CodCatViab_cviab")
                    Else
                        ' Passes the column name, its parameter, an empty string, Equal, False,
                        ' Nothing and the table name. AddJoinCondition below passes Nothing in the
                        ' last position instead.
                        where = New JoinCondition("CodCatViab_cviab", _CategoriasViabilidade.Parameters.CodCatViab_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("Desc_cviab") Then
                        where = Me.clause.JoinConditions("Desc_cviab")
                    Else
                        where = New JoinCondition("Desc_cviab", _CategoriasViabilidade.Parameters.Desc_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Custo_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("Custo_cviab") Then
                        where = Me.clause.JoinConditions("Custo_cviab")
                    Else
                        where = New JoinCondition("Custo_cviab", _CategoriasViabilidade.Parameters.Custo_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("Tipo_cviab") Then
                        where = Me.clause.JoinConditions("Tipo_cviab")
                    Else
                        where = New JoinCondition("Tipo_cviab", _CategoriasViabilidade.Parameters.Tipo_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porc_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("Porc_cviab") Then
                        where = Me.clause.JoinConditions("Porc_cviab")
                    Else
                        where = New JoinCondition("Porc_cviab", _CategoriasViabilidade.Parameters.Porc_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("UsrCad_cviab") Then
                        where = Me.clause.JoinConditions("UsrCad_cviab")
                    Else
                        where = New JoinCondition("UsrCad_cviab", _CategoriasViabilidade.Parameters.UsrCad_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("DataCad_cviab") Then
                        where = Me.clause.JoinConditions("DataCad_cviab")
                    Else
                        where = New JoinCondition("DataCad_cviab", _CategoriasViabilidade.Parameters.DataCad_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("UsrAlt_cviab") Then
                        where = Me.clause.JoinConditions("UsrAlt_cviab")
                    Else
                        where = New JoinCondition("UsrAlt_cviab", _CategoriasViabilidade.Parameters.UsrAlt_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("DataAlt_cviab") Then
                        where = Me.clause.JoinConditions("DataAlt_cviab")
                    Else
                        where = New JoinCondition("DataAlt_cviab", _CategoriasViabilidade.Parameters.DataAlt_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("Anexos_cviab") Then
                        where = Me.clause.JoinConditions("Anexos_cviab")
                    Else
                        where = New JoinCondition("Anexos_cviab", _CategoriasViabilidade.Parameters.Anexos_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property VGV_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("VGV_cviab") Then
                        where = Me.clause.JoinConditions("VGV_cviab")
                    Else
                        where = New JoinCondition("VGV_cviab", _CategoriasViabilidade.Parameters.VGV_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cviab As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me.clause.JoinConditions.ContainsKey("AtInat_cviab") Then
                        where = Me.clause.JoinConditions("AtInat_cviab")
                    Else
                        where = New JoinCondition("AtInat_cviab", _CategoriasViabilidade.Parameters.AtInat_cviab, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriasViabilidade")
                        Me.clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private clause As JoinParameter
        End Class

        ''' <summary>
        ''' Keeps the JoinParameter. All later condition and result-column calls act on it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' One tear-off per JoinClause, built over the stored JoinParameter.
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
        ''' Forwards to the JoinParameter; the column name is passed through unchanged.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards to the JoinParameter, leaving join conditions and cached properties untouched.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This empties the dictionary on the JoinParameter and sets the _J fields of this
        ''' JoinClause back to Nothing, so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodCatViab_cviab_J = Nothing
            Me._Desc_cviab_J = Nothing
            Me._Custo_cviab_J = Nothing
            Me._Tipo_cviab_J = Nothing
            Me._Porc_cviab_J = Nothing
            Me._UsrCad_cviab_J = Nothing
            Me._DataCad_cviab_J = Nothing
            Me._UsrAlt_cviab_J = Nothing
            Me._DataAlt_cviab_J = Nothing
            Me._Anexos_cviab_J = Nothing
            Me._VGV_cviab_J = Nothing
            Me._AtInat_cviab_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition that compares a column of this join with another source. If a
        ''' condition with the computed key already exists, it is returned as is, and the Operand
        ''' argument is applied only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim param As String
            ' With no source clause, the key is the bare column name, the same key the tear-off
            ' properties use, so the two paths can return the same condition.
            If FromJoinClause Is Nothing Then
                param = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualified form: for alias c and parameter @Desc_cviab, the key becomes
                ' [c].[Desc_cviab].
                param = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim JoinCond As JoinCondition
            If (_joinparameter.JoinConditions.ContainsKey(param)) Then
                JoinCond = _joinparameter.JoinConditions(param)
            Else
                ' The new condition takes the key as its column text and Nothing where the
                ' tear-off passes the table name.
                JoinCond = New JoinCondition(param, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond
        End Function

        ''' <summary>
        ''' Caches the tear-off result on this JoinClause. The tear-off already deduplicates by key,
        ''' so the cache only avoids repeating the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property CodCatViab_cviab() As JoinCondition
            Get
                If _CodCatViab_cviab_J Is Nothing Then
                    _CodCatViab_cviab_J = TearOff.CodCatViab_cviab
                End If
                Return _CodCatViab_cviab_J
            End Get
        End Property

        Public ReadOnly Property Desc_cviab() As JoinCondition
            Get
                If _Desc_cviab_J Is Nothing Then
                    _Desc_cviab_J = TearOff.Desc_cviab
                End If
                Return _Desc_cviab_J
            End Get
        End Property

        Public ReadOnly Property Custo_cviab() As JoinCondition
            Get
                If _Custo_cviab_J Is Nothing Then
                    _Custo_cviab_J = TearOff.Custo_cviab
                End If
                Return _Custo_cviab_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cviab() As JoinCondition
            Get
                If _Tipo_cviab_J Is Nothing Then
                    _Tipo_cviab_J = TearOff.Tipo_cviab
                End If
                Return _Tipo_cviab_J
            End Get
        End Property

        Public ReadOnly Property Porc_cviab() As JoinCondition
            Get
                If _Porc_cviab_J Is Nothing Then
                    _Porc_cviab_J = TearOff.Porc_cviab
                End If
                Return _Porc_cviab_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cviab() As JoinCondition
            Get
                If _UsrCad_cviab_J Is Nothing Then
                    _UsrCad_cviab_J = TearOff.UsrCad_cviab
                End If
                Return _UsrCad_cviab_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cviab() As JoinCondition
            Get
                If _DataCad_cviab_J Is Nothing Then
                    _DataCad_cviab_J = TearOff.DataCad_cviab
                End If
                Return _DataCad_cviab_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cviab() As JoinCondition
            Get
                If _UsrAlt_cviab_J Is Nothing Then
                    _UsrAlt_cviab_J = TearOff.UsrAlt_cviab
                End If
                Return _UsrAlt_cviab_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_cviab() As JoinCondition
            Get
                If _DataAlt_cviab_J Is Nothing Then
                    _DataAlt_cviab_J = TearOff.DataAlt_cviab
                End If
                Return _DataAlt_cviab_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cviab() As JoinCondition
            Get
                If _Anexos_cviab_J Is Nothing Then
                    _Anexos_cviab_J = TearOff.Anexos_cviab
                End If
                Return _Anexos_cviab_J
            End Get
        End Property

        Public ReadOnly Property VGV_cviab() As JoinCondition
            Get
                If _VGV_cviab_J Is Nothing Then
                    _VGV_cviab_J = TearOff.VGV_cviab
                End If
                Return _VGV_cviab_J
            End Get
        End Property

        Public ReadOnly Property AtInat_cviab() As JoinCondition
            Get
                If _AtInat_cviab_J Is Nothing Then
                    _AtInat_cviab_J = TearOff.AtInat_cviab
                End If
                Return _AtInat_cviab_J
            End Get
        End Property


        Private _CodCatViab_cviab_J As JoinCondition = Nothing
        Private _Desc_cviab_J As JoinCondition = Nothing
        Private _Custo_cviab_J As JoinCondition = Nothing
        Private _Tipo_cviab_J As JoinCondition = Nothing
        Private _Porc_cviab_J As JoinCondition = Nothing
        Private _UsrCad_cviab_J As JoinCondition = Nothing
        Private _DataCad_cviab_J As JoinCondition = Nothing
        Private _UsrAlt_cviab_J As JoinCondition = Nothing
        Private _DataAlt_cviab_J As JoinCondition = Nothing
        Private _Anexos_cviab_J As JoinCondition = Nothing
        Private _VGV_cviab_J As JoinCondition = Nothing
        Private _AtInat_cviab_J As JoinCondition = Nothing
        ''' <summary>
        ''' The shared JoinParameter that holds the conditions; every property and method of this
        ''' clause acts on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Indexer over the joins list that wraps each entry in a JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Returns Nothing for an unknown alias; otherwise it returns a new JoinClause on
                ' each call. Each new wrapper starts with empty _J caches, but the conditions
                ' themselves stay on the shared JoinParameter.
                Return If(Me.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property
    End Class
#End Region


    ''' <summary>
    ''' The first read creates the proxy and registers it with Query.SetJoins, and later reads
    ''' return the same instance. Joins added to a different proxy would not reach the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#Region "REPOSITORIO"

    ''' <summary>
    ''' Runs only the not-null checks. The Try with a bare Throw rethrows any exception unchanged,
    ''' keeping its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCategoriasViabilidadeInfo As CategoriasViabilidadeInfo)

        Try

            ValidaDadosNotNull(objCategoriasViabilidadeInfo)

        Catch ex As Exception

            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before anything is deleted, so a check placed here runs for
    ''' either entry point.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodCatViab_cviab As System.String)
        '   Se quiser validar algo antes de deletar aqui é o local
    End Sub

    ''' <summary>
    ''' Collects the names of the three required string members that are Nothing, each followed by a
    ''' comma, and throws once with the whole list. For example, if Desc_cviab and Custo_cviab are
    ''' Nothing, the message is "Desc_cviab,Custo_cviab,". An empty string passes, since only
    ''' Nothing is tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCategoriasViabilidadeInfo As CategoriasViabilidadeInfo)

        Dim StrMensagemNotNull As String = ""

        Try

            If objCategoriasViabilidadeInfo.CodCatViab_cviab Is Nothing Then
                StrMensagemNotNull += "CodCatViab_cviab,"
            End If

            If objCategoriasViabilidadeInfo.Desc_cviab Is Nothing Then
                StrMensagemNotNull += "Desc_cviab,"
            End If

            If objCategoriasViabilidadeInfo.Custo_cviab Is Nothing Then
                StrMensagemNotNull += "Custo_cviab,"
            End If

            ' Throws only when at least one name was collected; otherwise the method returns
            ' silently.
            If StrMensagemNotNull <> "" Then
                Throw New ExceptionValoresInvalidos("", StrMensagemNotNull)
            End If

        Catch ex As Exception

            Throw

        End Try


    End Sub

    ''' <summary>
    ''' Validates the info object, then either reuses a loaded row with the same key or adds a new
    ''' one, and copies every member into it. If the key already exists in the loaded set, that row
    ''' is overwritten rather than duplicated.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCategoriasViabilidadeInfo As CategoriasViabilidadeInfo)

        Try

            '   Chama método para validar os dados
            ValidaDados(objCategoriasViabilidadeInfo)

            ' With rows loaded, FindByPrimaryKey is called and DefaultView.EOF is taken to mean no
            ' matching row. With an empty set, a row is added directly.
            If Me.RowCount <> 0 Then

                Me.FindByPrimaryKey(objCategoriasViabilidadeInfo)

                ' MyBase.AddNew calls the base implementation directly, bypassing the Overrides
                ' AddNew in this class and any override in a derived class.
                If Me.DefaultView.EOF Then MyBase.AddNew()

            Else

                MyBase.AddNew()

            End If

            ' These four are copied unconditionally. ValidaDados has already rejected Nothing for
            ' the three string members.
            Me.CodCatViab_cviab = objCategoriasViabilidadeInfo.CodCatViab_cviab
            Me.Desc_cviab = objCategoriasViabilidadeInfo.Desc_cviab
            Me.Custo_cviab = objCategoriasViabilidadeInfo.Custo_cviab
            Me.Tipo_cviab = objCategoriasViabilidadeInfo.Tipo_cviab


            ' Checks null on the info object and copies that null into the row instead of a
            ' default number. The column name comes from the info object's ColumnNames, so it must
            ' equal the entity's name for the same column.
            If objCategoriasViabilidadeInfo.IsColumnNull(objCategoriasViabilidadeInfo.ColumnNames().Porc_cviab) Then
                Me.SetColumnNull(objCategoriasViabilidadeInfo.ColumnNames().Porc_cviab)
            Else
                Me.Porc_cviab = objCategoriasViabilidadeInfo.Porc_cviab
            End If


            If objCategoriasViabilidadeInfo.IsColumnNull(objCategoriasViabilidadeInfo.ColumnNames().UsrCad_cviab) Then
                Me.SetColumnNull(objCategoriasViabilidadeInfo.ColumnNames().UsrCad_cviab)
            Else
                Me.UsrCad_cviab = objCategoriasViabilidadeInfo.UsrCad_cviab
            End If


            If objCategoriasViabilidadeInfo.IsColumnNull(objCategoriasViabilidadeInfo.ColumnNames().DataCad_cviab) Then
                Me.SetColumnNull(objCategoriasViabilidadeInfo.ColumnNames().DataCad_cviab)
            Else
                Me.DataCad_cviab = objCategoriasViabilidadeInfo.DataCad_cviab
            End If


            If objCategoriasViabilidadeInfo.IsColumnNull(objCategoriasViabilidadeInfo.ColumnNames().UsrAlt_cviab) Then
                Me.SetColumnNull(objCategoriasViabilidadeInfo.ColumnNames().UsrAlt_cviab)
            Else
                Me.UsrAlt_cviab = objCategoriasViabilidadeInfo.UsrAlt_cviab
            End If


            If objCategoriasViabilidadeInfo.IsColumnNull(objCategoriasViabilidadeInfo.ColumnNames().DataAlt_cviab) Then
                Me.SetColumnNull(objCategoriasViabilidadeInfo.ColumnNames().DataAlt_cviab)
            Else
                Me.DataAlt_cviab = objCategoriasViabilidadeInfo.DataAlt_cviab
            End If


            If objCategoriasViabilidadeInfo.IsColumnNull(objCategoriasViabilidadeInfo.ColumnNames().Anexos_cviab) Then
                Me.SetColumnNull(objCategoriasViabilidadeInfo.ColumnNames().Anexos_cviab)
            Else
                Me.Anexos_cviab = objCategoriasViabilidadeInfo.Anexos_cviab
            End If

            ' The Booleans are copied without a null check, so a null on the info side cannot be
            ' carried into the row.
            Me.VGV_cviab = objCategoriasViabilidadeInfo.VGV_cviab
            Me.AtInat_cviab = objCategoriasViabilidadeInfo.AtInat_cviab


        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates the data, then hands the whole info object to the base Insert. The loaded rowset
    ''' is not touched here.
    ''' </summary>
    Public Sub Insert(ByVal objCategoriasViabilidadeInfo As CategoriasViabilidadeInfo)

        Try

            '   Chama método para validar os dados
            ValidaDados(objCategoriasViabilidadeInfo)

            MyBase.Insert(objCategoriasViabilidadeInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter receives the info object.
    ''' </summary>
    Public Sub Alter(ByVal objCategoriasViabilidadeInfo As CategoriasViabilidadeInfo)

        Try

            '   Chama método para validar os dados
            ValidaDados(objCategoriasViabilidadeInfo)

            MyBase.Alter(objCategoriasViabilidadeInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object with only CodCatViab_cviab set and forwards it.
    ''' ValidaDELETE runs here and again inside the called overload.
    ''' </summary>
    Public Sub Delete(ByVal CodCatViab_cviab As System.String)

        Try

            '   Método de Validação
            ValidaDELETE(CodCatViab_cviab)

            Dim objCategoriasViabilidadeInfo As New CategoriasViabilidadeInfo

            objCategoriasViabilidadeInfo.CodCatViab_cviab = CodCatViab_cviab

            Delete(objCategoriasViabilidadeInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it removes the matching row
    ''' from the local set as well, saving and restoring the caller's position and filter around the
    ''' lookup.
    ''' </summary>
    Public Sub Delete(ByVal objCategoriasViabilidadeInfo As CategoriasViabilidadeInfo)

        Dim objCategoriasViabilidade As New CategoriasViabilidade

        Try

            '   Método de Validação
            ValidaDELETE(objCategoriasViabilidadeInfo.CodCatViab_cviab)

            '   Método da Base
            MyBase.Delete(objCategoriasViabilidadeInfo)

            ' The base Delete has already run at this point whatever is loaded; the local set is
            ' adjusted only when it has rows.
            If Me.RowCount <> 0 Then

                ' The position and filter are saved before FindByPrimaryKey changes them. If an
                ' exception is raised before RestaurarPosicaoFiltro, the Catch rethrows without
                ' restoring them.
                Me.ArmazenarPosicaoEFiltro()

                Dim objCategoriasViabilidadeInfoRef As New CategoriasViabilidadeInfo

                objCategoriasViabilidadeInfoRef.CodCatViab_cviab = objCategoriasViabilidadeInfo.CodCatViab_cviab

                ' A fresh info object carrying only the key is used, so the lookup depends on the
                ' key and on nothing else from the caller's object.
                Me.FindByPrimaryKey(objCategoriasViabilidadeInfoRef)

                If Not Me.DefaultView.EOF Then

                    ' Delete and AcceptChanges act only on the current row (adAffectCurrent),
                    ' which is the row FindByPrimaryKey positioned on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Restores the position and filter saved above, so the caller's view is unchanged
                ' apart from the removed row.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' With no current row (EOF or BOF true) a new info object with nothing copied is
    ''' returned. Otherwise the current row is read.
    ''' </summary>
    Public Function GetInfoData() As CategoriasViabilidadeInfo

        Dim objCategoriasViabilidadeInfo As New CategoriasViabilidadeInfo

        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then


            ' These four are copied without a null check, so a null in one of them reaches its
            ' typed getter as it is.
            objCategoriasViabilidadeInfo.CodCatViab_cviab = Me.CodCatViab_cviab
            objCategoriasViabilidadeInfo.Desc_cviab = Me.Desc_cviab
            objCategoriasViabilidadeInfo.Custo_cviab = Me.Custo_cviab
            objCategoriasViabilidadeInfo.Tipo_cviab = Me.Tipo_cviab

            ' The literal names must match ColumnNames. A null column leaves that member of the
            ' new info object unset.
            If Not Me.IsColumnNull("Porc_cviab") Then
                objCategoriasViabilidadeInfo.Porc_cviab = Me.Porc_cviab
            End If
            If Not Me.IsColumnNull("UsrCad_cviab") Then
                objCategoriasViabilidadeInfo.UsrCad_cviab = Me.UsrCad_cviab
            End If
            If Not Me.IsColumnNull("DataCad_cviab") Then
                objCategoriasViabilidadeInfo.DataCad_cviab = Me.DataCad_cviab
            End If
            If Not Me.IsColumnNull("UsrAlt_cviab") Then
                objCategoriasViabilidadeInfo.UsrAlt_cviab = Me.UsrAlt_cviab
            End If
            If Not Me.IsColumnNull("DataAlt_cviab") Then
                objCategoriasViabilidadeInfo.DataAlt_cviab = Me.DataAlt_cviab
            End If
            If Not Me.IsColumnNull("Anexos_cviab") Then
                objCategoriasViabilidadeInfo.Anexos_cviab = Me.Anexos_cviab
            End If


            ' The Booleans are copied unconditionally, mirroring how AddNew writes them back.
            objCategoriasViabilidadeInfo.VGV_cviab = Me.VGV_cviab
            objCategoriasViabilidadeInfo.AtInat_cviab = Me.AtInat_cviab

        End If

        Return objCategoriasViabilidadeInfo
    End Function

#End Region

End Class
