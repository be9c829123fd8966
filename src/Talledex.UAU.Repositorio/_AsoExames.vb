' Maps the AsoExames table onto a recordset-backed entity derived from SqlClientEntity, and
' exposes each of eleven columns as a typed property and as a string property that reads a null as
' empty text. Nested builder classes register where, aggregate and join conditions on the entity's
' Query, and cache one condition per column until a reset clears both the cache and the query. The
' INSERT, UPDATE and DELETE commands are built from one fixed parameter order and a two-column
' key, NumAso_eAso plus Numero_eAso. The info-object methods validate an AsoExamesInfo first, then
' copy it into the current row or pass it to the base operations.
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Text

''' <summary>
''' Each instance keeps its own state: the lazily created WhereClause, AggregateClause and
''' JoinsProxy, the ColumnNamesCOM object, and the fields holder. Each of these is created on first
''' access and reused afterwards, so conditions built through one instance stay with that instance's
''' Query. Adding a column touches many places at once: Parameters, ColumnNames,
''' AsoExamesColumnNames, the typed and string properties, the three clause classes, MyFields,
''' CreateParameters, AddNew and GetInfoData. If one of them is missed, those lists fall out of step
''' with each other.
''' </summary>
Public MustInherit Class _AsoExames
    Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor sets only QuerySource. The where clause, the aggregate clause and the joins
    ''' proxy are not built here; each is created the first time Where, Aggregate or Joins is read.
    ''' </summary>
    Public Sub New()
        ' QuerySource is used as the table name in every generated statement. Most of them
        ' wrap it in brackets; LoadAll does not.
        Me.QuerySource = "AsoExames"
    End Sub

    ''' <summary>
    ''' The override only forwards to the base, so a call adds a blank row exactly as the base does.
    ''' The info-object overload further down calls MyBase.AddNew directly, so a derived class that
    ''' overrides this method again would not have its version run from that overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row of the table and returns the Boolean that LoadFromSql reports. The statement
    ''' text is fixed, and this method builds no WHERE part of its own.
    ''' </summary>
    Public Function LoadAll() As Boolean


        Dim parameters As ListDictionary = Nothing


        ' Passing Nothing for parameters sends the statement with no bound values.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row that matches both key values. The statement is put together in three pieces,
    ''' in this order: the text produced from the parameter dictionary, then the SELECT up to the
    ''' WHERE keyword, then the key condition from GetWherePrimaryKey. Both values must be given,
    ''' because no overload takes a partial key. The method is Overridable, so a derived class can
    ''' replace the lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumAso_eAso As Integer, ByVal Numero_eAso As Integer) As Boolean

        ' The two key values are bound as parameters, not concatenated into the SQL text.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        Dim sqlDeclaraVar As String
        ' The dictionary keys are new Parameter objects and the values are the key values.
        ' NumAso_eAso goes in before Numero_eAso, the same order that GetPrimaryKeyFields and
        ' GetDeleteCommand use.
        parameters.Add(_AsoExames.Parameters.NumAso_eAso, NumAso_eAso)
        parameters.Add(_AsoExames.Parameters.Numero_eAso, Numero_eAso)
        ' The text returned for the two dictionary entries starts the statement and comes before
        ' the SELECT. The same helper is also called with a Command in GetDeleteCommand.
        sqlDeclaraVar = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty when this line runs, so the text ends with "WHERE ". The
        ' key condition is only joined on in the LoadFromSql call below.
        sqlDeclaraVar &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        ' GetWherePrimaryKey is called here without a qualifier. GetDeleteCommand calls
        ' MyBase.GetWherePrimaryKey instead.
        wherePrimaryKey = GetWherePrimaryKey()

        ' The final text is the parameter text, then the SELECT ending in WHERE, then the key
        ' condition. The dictionary supplies the values. For keys 10 and 3, @NumAso_eAso is bound
        ' to 10 and @Numero_eAso to 3.
        Return Me.LoadFromSql(sqlDeclaraVar + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Creates the column-name object once and returns the same instance on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As AsoExamesColumnNames
        If dm Is Nothing Then dm = New AsoExamesColumnNames()
        Return dm
    End Function

    ''' <summary>
    ''' Stays Nothing until ColumnNamesCOM is first called. No other member in this class reads or
    ''' assigns it.
    ''' </summary>
    Private dm As AsoExamesColumnNames

#Region "Parameters"
    ''' <summary>
    ''' ComVisible(False) keeps this nested type out of what is exposed to COM.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' Every read builds a new parameter object. A parameter appended to one command is
        ''' therefore never shared with another.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_eAso As [Parameter]
            Get
                ' Every parameter name is "@" followed by the exact column name. GetInsertCommand
                ' and AddJoinCondition strip the "@" to get the column name back, so the text
                ' after "@" must stay equal to the matching ColumnNames constant.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_eAso", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAso_eAso As [Parameter]
            Get
                ' One of the two key parameters. LoadByPrimaryKey, GetDeleteCommand,
                ' CreateParameters and the where, aggregate and join tear-offs all take it from
                ' here, and each call receives its own new instance.
                Return UAUADODBUtil.CriaADODBAParameter("@NumAso_eAso", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_eAso As [Parameter]
            Get
                ' The second key parameter. Wherever the key is bound, it follows NumAso_eAso,
                ' matching the order returned by GetPrimaryKeyFields.
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_eAso", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataExame_eAso As [Parameter]
            Get
                ' DataExame_eAso and DataAlt_eAso are the two date columns. ValidaDadosNotNull
                ' checks both of them on the info object before Insert, Alter or AddNew go on.
                Return UAUADODBUtil.CriaADODBAParameter("@DataExame_eAso", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_eAso As [Parameter]
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_eAso", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_eAso As [Parameter]
            Get
                ' The VarChar sizes 8, 20 and 999 set the parameter length for these columns.
                ' Fixed-size types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_eAso", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodTes_eAso As [Parameter]
            Get
                ' UsrAlt_eAso, CodTes_eAso and Observacao_eAso are the three VarChar parameters.
                ' These sizes are the only length limits in this class, because the string
                ' properties accept text of any length.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTes_eAso", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property TipoTabTes_eAso As [Parameter]
            Get
                ' SmallInt matches the Int16 property, and TinyInt matches the Byte
                ' properties, whose range is 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoTabTes_eAso", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemExame_eAso As [Parameter]
            Get
                ' OrdemExame_eAso and IndicativoResultado_eAso both use TinyInt and are read and
                ' written through the Byte accessors GetByte and SetByte.
                Return UAUADODBUtil.CriaADODBAParameter("@OrdemExame_eAso", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndicativoResultado_eAso As [Parameter]
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndicativoResultado_eAso", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_eAso As [Parameter]
            Get
                ' Observacao_eAso is the widest parameter. It is one of the five optional columns,
                ' so AddNew writes a null into it when the source object holds a null there.
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_eAso", SqlDbType.VarChar, 999)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' COM clients cannot reach Shared members or constants, so the names from ColumnNames are
    ''' repeated here as instance properties.
    ''' </summary>
    <ComClass()> _
    Public Class AsoExamesColumnNames

        ''' <summary>
        ''' Each getter returns the matching ColumnNames constant, so the strings here are always
        ''' identical to the constants. ColumnNamesCOM hands out a single cached instance of this
        ''' class per entity.
        ''' </summary>
        Public ReadOnly Property NumCapRH_eAso() As String
            Get
                Return ColumnNames.NumCapRH_eAso
            End Get
        End Property

        Public ReadOnly Property NumAso_eAso() As String
            Get
                Return ColumnNames.NumAso_eAso
            End Get
        End Property

        Public ReadOnly Property Numero_eAso() As String
            Get
                Return ColumnNames.Numero_eAso
            End Get
        End Property

        Public ReadOnly Property DataExame_eAso() As String
            Get
                Return ColumnNames.DataExame_eAso
            End Get
        End Property

        Public ReadOnly Property DataAlt_eAso() As String
            Get
                Return ColumnNames.DataAlt_eAso
            End Get
        End Property

        Public ReadOnly Property UsrAlt_eAso() As String
            Get
                Return ColumnNames.UsrAlt_eAso
            End Get
        End Property

        Public ReadOnly Property CodTes_eAso() As String
            Get
                Return ColumnNames.CodTes_eAso
            End Get
        End Property

        Public ReadOnly Property TipoTabTes_eAso() As String
            Get
                Return ColumnNames.TipoTabTes_eAso
            End Get
        End Property

        Public ReadOnly Property OrdemExame_eAso() As String
            Get
                Return ColumnNames.OrdemExame_eAso
            End Get
        End Property

        Public ReadOnly Property IndicativoResultado_eAso() As String
            Get
                Return ColumnNames.IndicativoResultado_eAso
            End Get
        End Property

        Public ReadOnly Property Observacao_eAso() As String
            Get
                Return ColumnNames.Observacao_eAso
            End Get
        End Property
    End Class

#Region "ColumnNames"
    ''' <summary>
    ''' The constants hold the exact column names. They serve as keys for GetField, IsColumnNull and
    ''' SetColumnNull, as column names in where and aggregate parameters, and as lookup keys in the
    ''' join conditions. Changing one value therefore changes all of those uses together.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumCapRH_eAso As String = "NumCapRH_eAso"
        Public Const NumAso_eAso As String = "NumAso_eAso"
        Public Const Numero_eAso As String = "Numero_eAso"
        Public Const DataExame_eAso As String = "DataExame_eAso"
        Public Const DataAlt_eAso As String = "DataAlt_eAso"
        Public Const UsrAlt_eAso As String = "UsrAlt_eAso"
        Public Const CodTes_eAso As String = "CodTes_eAso"
        Public Const TipoTabTes_eAso As String = "TipoTabTes_eAso"
        Public Const OrdemExame_eAso As String = "OrdemExame_eAso"
        Public Const IndicativoResultado_eAso As String = "IndicativoResultado_eAso"
        Public Const Observacao_eAso As String = "Observacao_eAso"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' The typed properties read and write the current row through the base accessors. GetField
    ''' receives the column's Field slot from fields together with the column name. The string
    ''' properties assign through these Overridable setters, so an override also runs when the value
    ''' arrives as text.
    ''' </summary>
    Public Overridable Property NumCapRH_eAso() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_eAso, ColumnNames.NumCapRH_eAso))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_eAso, ColumnNames.NumCapRH_eAso), Value)
        End Set
    End Property

    Public Overridable Property NumAso_eAso() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAso_eAso, ColumnNames.NumAso_eAso))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumAso_eAso, ColumnNames.NumAso_eAso), Value)
        End Set
    End Property

    Public Overridable Property Numero_eAso() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Numero_eAso, ColumnNames.Numero_eAso))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Numero_eAso, ColumnNames.Numero_eAso), Value)
        End Set
    End Property

    ''' <summary>
    ''' GetInfoData reads this property without a null check, unlike the five optional columns. A
    ''' null in this column is therefore passed straight to GetDateTime.
    ''' </summary>
    Public Overridable Property DataExame_eAso() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataExame_eAso, ColumnNames.DataExame_eAso))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataExame_eAso, ColumnNames.DataExame_eAso), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_eAso() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_eAso, ColumnNames.DataAlt_eAso))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_eAso, ColumnNames.DataAlt_eAso), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string columns use GetString and SetString. The VarChar size 8 applies only to the
    ''' command parameter, not to this property.
    ''' </summary>
    Public Overridable Property UsrAlt_eAso() As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_eAso, ColumnNames.UsrAlt_eAso))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_eAso, ColumnNames.UsrAlt_eAso), Value)
        End Set
    End Property

    Public Overridable Property CodTes_eAso() As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodTes_eAso, ColumnNames.CodTes_eAso))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(fields.CodTes_eAso, ColumnNames.CodTes_eAso), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Int16 type here pairs with the SmallInt parameter. Values move through GetShort and
    ''' SetShort.
    ''' </summary>
    Public Overridable Property TipoTabTes_eAso() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TipoTabTes_eAso, ColumnNames.TipoTabTes_eAso))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.TipoTabTes_eAso, ColumnNames.TipoTabTes_eAso), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte type here pairs with the TinyInt parameter. The same pattern is used for
    ''' IndicativoResultado_eAso.
    ''' </summary>
    Public Overridable Property OrdemExame_eAso() As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.OrdemExame_eAso, ColumnNames.OrdemExame_eAso))
        End Get
        Set(ByVal Value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.OrdemExame_eAso, ColumnNames.OrdemExame_eAso), Value)
        End Set
    End Property

    Public Overridable Property IndicativoResultado_eAso() As [Byte]
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndicativoResultado_eAso, ColumnNames.IndicativoResultado_eAso))
        End Get
        Set(ByVal Value As [Byte])
            MyBase.SetByte(MyBase.GetField(fields.IndicativoResultado_eAso, ColumnNames.IndicativoResultado_eAso), Value)
        End Set
    End Property

    Public Overridable Property Observacao_eAso() As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_eAso, ColumnNames.Observacao_eAso))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(fields.Observacao_eAso, ColumnNames.Observacao_eAso), Value)
        End Set
    End Property


    Public Overridable Property s_NumCapRH_eAso() As [String]
        Get
            ' A null column reads as an empty string. A caller cannot tell a null from an
            ' empty value through this property.
            If Me.IsColumnNull(ColumnNames.NumCapRH_eAso) Then
                Return String.Empty
            Else
                ' The stored integer is turned into text by GetIntegerAsString. The format of that
                ' text comes from the base accessor.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_eAso, ColumnNames.NumCapRH_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            ' In Visual Basic, Nothing compared with String.Empty using = is True. So both
            ' Nothing and "" store a database null, and any other text is converted by
            ' SetIntegerAsString.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCapRH_eAso)
            Else
                ' The text is converted by SetIntegerAsString and the result is then stored
                ' through the typed property. That means the Overridable NumCapRH_eAso setter also
                ' runs for string input, and a conversion failure surfaces from this assignment.
                Me.NumCapRH_eAso = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAso_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.NumAso_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAso_eAso, ColumnNames.NumAso_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumAso_eAso)
            Else
                ' The same pattern applies to every string setter: "" or Nothing stores a null,
                ' and any other text is converted and then assigned through the typed key
                ' property.
                Me.NumAso_eAso = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Numero_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.Numero_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numero_eAso, ColumnNames.Numero_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Numero_eAso)
            Else
                Me.Numero_eAso = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataExame_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.DataExame_eAso) Then
                Return String.Empty
            Else
                ' The date is formatted as text by GetDateTimeAsString. A caller that parses this
                ' text back in should expect the format that accessor produces.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataExame_eAso, ColumnNames.DataExame_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            ' An empty string stores null. Other text goes through SetDateTimeAsString before
            ' it is assigned to the typed property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataExame_eAso)
            Else
                Me.DataExame_eAso = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_eAso, ColumnNames.DataAlt_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_eAso)
            Else
                Me.DataAlt_eAso = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_eAso, ColumnNames.UsrAlt_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_eAso)
            Else
                ' Setting "" stores a null in the row. ValidaDadosNotNull looks only at the info
                ' object passed to Insert, Alter or AddNew, so this null rule and that check do
                ' not interact.
                Me.UsrAlt_eAso = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTes_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.CodTes_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTes_eAso, ColumnNames.CodTes_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodTes_eAso)
            Else
                Me.CodTes_eAso = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoTabTes_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.TipoTabTes_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoTabTes_eAso, ColumnNames.TipoTabTes_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoTabTes_eAso)
            Else
                ' The text is converted by SetShortAsString, and the result is stored through the
                ' Int16 property that backs the SmallInt column.
                Me.TipoTabTes_eAso = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_OrdemExame_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.OrdemExame_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.OrdemExame_eAso, ColumnNames.OrdemExame_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.OrdemExame_eAso)
            Else
                Me.OrdemExame_eAso = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndicativoResultado_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.IndicativoResultado_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IndicativoResultado_eAso, ColumnNames.IndicativoResultado_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IndicativoResultado_eAso)
            Else
                Me.IndicativoResultado_eAso = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_eAso() As [String]
        Get
            If Me.IsColumnNull(ColumnNames.Observacao_eAso) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_eAso, ColumnNames.Observacao_eAso))
            End If
        End Get
        Set(ByVal Value As [String])
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Observacao_eAso)
            Else
                Me.Observacao_eAso = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, so its cached conditions persist until WhereClauseReset is
    ''' called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Me is passed so that the clause and its tear-off reach this entity's Query and
            ' QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    <ComVisible(False)> _
    Public Class WhereClause
        ''' <summary>
        ''' The entity is held as a BusinessEntity. The tear-off reads Query and QuerySource through
        ''' this field, and WhereClauseReset flushes that Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each clause has one tear-off, created on first read. Going through TearOff directly
        ''' skips the per-column cache, so each such read adds another condition.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first condition for this column. Later reads return the same object
        ''' instead of adding another to the query.
        ''' </summary>
        Public ReadOnly Property NumCapRH_eAso() As WhereParameter
            Get
                If _NumCapRH_eAso_W Is Nothing Then
                    ' On the first read the condition is added to the query through the tear-off
                    ' and stored here, and later reads return the stored one. For example, reading
                    ' Where.NumCapRH_eAso three times adds one condition, while reading
                    ' Where.TearOff.NumCapRH_eAso three times adds three.
                    _NumCapRH_eAso_W = TearOff.NumCapRH_eAso
                End If
                Return _NumCapRH_eAso_W
            End Get
        End Property

        Public ReadOnly Property NumAso_eAso() As WhereParameter
            Get
                If _NumAso_eAso_W Is Nothing Then
                    _NumAso_eAso_W = TearOff.NumAso_eAso
                End If
                Return _NumAso_eAso_W
            End Get
        End Property

        Public ReadOnly Property Numero_eAso() As WhereParameter
            Get
                If _Numero_eAso_W Is Nothing Then
                    _Numero_eAso_W = TearOff.Numero_eAso
                End If
                Return _Numero_eAso_W
            End Get
        End Property

        Public ReadOnly Property DataExame_eAso() As WhereParameter
            Get
                If _DataExame_eAso_W Is Nothing Then
                    _DataExame_eAso_W = TearOff.DataExame_eAso
                End If
                Return _DataExame_eAso_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_eAso() As WhereParameter
            Get
                If _DataAlt_eAso_W Is Nothing Then
                    _DataAlt_eAso_W = TearOff.DataAlt_eAso
                End If
                Return _DataAlt_eAso_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_eAso() As WhereParameter
            Get
                If _UsrAlt_eAso_W Is Nothing Then
                    _UsrAlt_eAso_W = TearOff.UsrAlt_eAso
                End If
                Return _UsrAlt_eAso_W
            End Get
        End Property

        Public ReadOnly Property CodTes_eAso() As WhereParameter
            Get
                If _CodTes_eAso_W Is Nothing Then
                    _CodTes_eAso_W = TearOff.CodTes_eAso
                End If
                Return _CodTes_eAso_W
            End Get
        End Property

        Public ReadOnly Property TipoTabTes_eAso() As WhereParameter
            Get
                If _TipoTabTes_eAso_W Is Nothing Then
                    _TipoTabTes_eAso_W = TearOff.TipoTabTes_eAso
                End If
                Return _TipoTabTes_eAso_W
            End Get
        End Property

        Public ReadOnly Property OrdemExame_eAso() As WhereParameter
            Get
                If _OrdemExame_eAso_W Is Nothing Then
                    _OrdemExame_eAso_W = TearOff.OrdemExame_eAso
                End If
                Return _OrdemExame_eAso_W
            End Get
        End Property

        Public ReadOnly Property IndicativoResultado_eAso() As WhereParameter
            Get
                If _IndicativoResultado_eAso_W Is Nothing Then
                    _IndicativoResultado_eAso_W = TearOff.IndicativoResultado_eAso
                End If
                Return _IndicativoResultado_eAso_W
            End Get
        End Property

        Public ReadOnly Property Observacao_eAso() As WhereParameter
            Get
                If _Observacao_eAso_W Is Nothing Then
                    _Observacao_eAso_W = TearOff.Observacao_eAso
                End If
                Return _Observacao_eAso_W
            End Get
        End Property
        ''' <summary>
        ''' These cache fields start as Nothing and return to Nothing only in WhereClauseReset.
        ''' While one is set, its column property never reaches the tear-off.
        ''' </summary>
        Private _NumCapRH_eAso_W As WhereParameter = Nothing
        Private _NumAso_eAso_W As WhereParameter = Nothing
        Private _Numero_eAso_W As WhereParameter = Nothing
        Private _DataExame_eAso_W As WhereParameter = Nothing
        Private _DataAlt_eAso_W As WhereParameter = Nothing
        Private _UsrAlt_eAso_W As WhereParameter = Nothing
        Private _CodTes_eAso_W As WhereParameter = Nothing
        Private _TipoTabTes_eAso_W As WhereParameter = Nothing
        Private _OrdemExame_eAso_W As WhereParameter = Nothing
        Private _IndicativoResultado_eAso_W As WhereParameter = Nothing
        Private _Observacao_eAso_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the caches without flushing would leave the old conditions in the query.
        ''' Flushing without clearing would keep handing out conditions the query no longer
        ''' holds. Both steps are needed.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCapRH_eAso_W = Nothing
            _NumAso_eAso_W = Nothing
            _Numero_eAso_W = Nothing
            _DataExame_eAso_W = Nothing
            _DataAlt_eAso_W = Nothing
            _UsrAlt_eAso_W = Nothing
            _CodTes_eAso_W = Nothing
            _TipoTabTes_eAso_W = Nothing
            _OrdemExame_eAso_W = Nothing
            _IndicativoResultado_eAso_W = Nothing
            _Observacao_eAso_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The nested tear-off reads this field through Me._clause._entity. Visual Basic lets a
        ''' nested class reach the private members of the class that contains it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)> _
        Public Class TearOffWhereParameter
            ''' <summary>
            ''' The tear-off holds only a reference to its clause, so it always works against
            ''' whatever entity that clause was built with.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every access creates a new Equal condition and adds it to the query. Reading the
            ''' same tear-off property twice adds two conditions on that column.
            ''' </summary>
            Public ReadOnly Property NumCapRH_eAso() As WhereParameter
                Get
                    ' Each condition starts with the Equal operand and a new Parameter from
                    ' Parameters, so its database type and size come from that factory.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_eAso, Parameters.NumCapRH_eAso, WhereParameter.Operand.Equal)
                    ' The table name passed along is the entity's QuerySource, the same name used
                    ' in the generated statements.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAso_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAso_eAso, Parameters.NumAso_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_eAso, Parameters.Numero_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataExame_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExame_eAso, Parameters.DataExame_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_eAso, Parameters.DataAlt_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_eAso, Parameters.UsrAlt_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTes_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTes_eAso, Parameters.CodTes_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabTes_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTabTes_eAso, Parameters.TipoTabTes_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrdemExame_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OrdemExame_eAso, Parameters.OrdemExame_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicativoResultado_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicativoResultado_eAso, Parameters.IndicativoResultado_eAso, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_eAso() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_eAso, Parameters.Observacao_eAso, WhereParameter.Operand.Equal)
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
    ''' One AggregateClause per entity, so its cached parameters persist until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get

            ' Me is passed, as with Where, so that the aggregate clause and its tear-off work on
            ' this entity's Query.
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause

        End Get
    End Property

    <ComVisible(False)> _
    Public Class AggregateClause
        ''' <summary>
        ''' The entity reference is used by the tear-off to add parameters and by
        ''' AggregateClauseReset to flush them.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property NumCapRH_eAso() As AggregateParameter
            Get
                If _NumCapRH_eAso_W Is Nothing Then
                    ' The caching works as in the where properties: one AggregateParameter per
                    ' column until AggregateClauseReset clears the field.
                    _NumCapRH_eAso_W = TearOff.NumCapRH_eAso
                End If
                Return _NumCapRH_eAso_W
            End Get
        End Property

        Public ReadOnly Property NumAso_eAso() As AggregateParameter
            Get
                If _NumAso_eAso_W Is Nothing Then
                    _NumAso_eAso_W = TearOff.NumAso_eAso
                End If
                Return _NumAso_eAso_W
            End Get
        End Property

        Public ReadOnly Property Numero_eAso() As AggregateParameter
            Get
                If _Numero_eAso_W Is Nothing Then
                    _Numero_eAso_W = TearOff.Numero_eAso
                End If
                Return _Numero_eAso_W
            End Get
        End Property

        Public ReadOnly Property DataExame_eAso() As AggregateParameter
            Get
                If _DataExame_eAso_W Is Nothing Then
                    _DataExame_eAso_W = TearOff.DataExame_eAso
                End If
                Return _DataExame_eAso_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_eAso() As AggregateParameter
            Get
                If _DataAlt_eAso_W Is Nothing Then
                    _DataAlt_eAso_W = TearOff.DataAlt_eAso
                End If
                Return _DataAlt_eAso_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_eAso() As AggregateParameter
            Get
                If _UsrAlt_eAso_W Is Nothing Then
                    _UsrAlt_eAso_W = TearOff.UsrAlt_eAso
                End If
                Return _UsrAlt_eAso_W
            End Get
        End Property

        Public ReadOnly Property CodTes_eAso() As AggregateParameter
            Get
                If _CodTes_eAso_W Is Nothing Then
                    _CodTes_eAso_W = TearOff.CodTes_eAso
                End If
                Return _CodTes_eAso_W
            End Get
        End Property

        Public ReadOnly Property TipoTabTes_eAso() As AggregateParameter
            Get
                If _TipoTabTes_eAso_W Is Nothing Then
                    _TipoTabTes_eAso_W = TearOff.TipoTabTes_eAso
                End If
                Return _TipoTabTes_eAso_W
            End Get
        End Property

        Public ReadOnly Property OrdemExame_eAso() As AggregateParameter
            Get
                If _OrdemExame_eAso_W Is Nothing Then
                    _OrdemExame_eAso_W = TearOff.OrdemExame_eAso
                End If
                Return _OrdemExame_eAso_W
            End Get
        End Property

        Public ReadOnly Property IndicativoResultado_eAso() As AggregateParameter
            Get
                If _IndicativoResultado_eAso_W Is Nothing Then
                    _IndicativoResultado_eAso_W = TearOff.IndicativoResultado_eAso
                End If
                Return _IndicativoResultado_eAso_W
            End Get
        End Property

        Public ReadOnly Property Observacao_eAso() As AggregateParameter
            Get
                If _Observacao_eAso_W Is Nothing Then
                    _Observacao_eAso_W = TearOff.Observacao_eAso
                End If
                Return _Observacao_eAso_W
            End Get
        End Property

        Private _NumCapRH_eAso_W As AggregateParameter = Nothing
        Private _NumAso_eAso_W As AggregateParameter = Nothing
        Private _Numero_eAso_W As AggregateParameter = Nothing
        Private _DataExame_eAso_W As AggregateParameter = Nothing
        Private _DataAlt_eAso_W As AggregateParameter = Nothing
        Private _UsrAlt_eAso_W As AggregateParameter = Nothing
        Private _CodTes_eAso_W As AggregateParameter = Nothing
        Private _TipoTabTes_eAso_W As AggregateParameter = Nothing
        Private _OrdemExame_eAso_W As AggregateParameter = Nothing
        Private _IndicativoResultado_eAso_W As AggregateParameter = Nothing
        Private _Observacao_eAso_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same pairing as the where reset: the cached parameters are dropped and the aggregate
        ''' parameters are flushed from the query together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCapRH_eAso_W = Nothing
            _NumAso_eAso_W = Nothing
            _Numero_eAso_W = Nothing
            _DataExame_eAso_W = Nothing
            _DataAlt_eAso_W = Nothing
            _UsrAlt_eAso_W = Nothing
            _CodTes_eAso_W = Nothing
            _TipoTabTes_eAso_W = Nothing
            _OrdemExame_eAso_W = Nothing
            _IndicativoResultado_eAso_W = Nothing
            _Observacao_eAso_W = Nothing
            ' Aggregate parameters are flushed separately from where parameters. Calling one reset
            ' leaves the other clause's conditions in the query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Adds a new aggregate parameter to the query on every access. The cached
            ''' properties of AggregateClause prevent duplicates for normal use.
            ''' </summary>
            Public ReadOnly Property NumCapRH_eAso() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand and no table name are passed here.
                    ' AddAggregateParameter takes only the parameter itself.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_eAso, Parameters.NumCapRH_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAso_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAso_eAso, Parameters.NumAso_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_eAso, Parameters.Numero_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataExame_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExame_eAso, Parameters.DataExame_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_eAso, Parameters.DataAlt_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_eAso, Parameters.UsrAlt_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTes_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTes_eAso, Parameters.CodTes_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabTes_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTabTes_eAso, Parameters.TipoTabTes_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrdemExame_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrdemExame_eAso, Parameters.OrdemExame_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndicativoResultado_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicativoResultado_eAso, Parameters.IndicativoResultado_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_eAso() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_eAso, Parameters.Observacao_eAso)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "Commands"
    ''' <summary>
    ''' Builds the INSERT from the same parameter list used for UPDATE, so every column,
    ''' including NumCapRH_eAso, is written on insert.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command is built on every call, so no parameters or text carry over from an
        ' earlier insert.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters has to run before the loop, because the column and placeholder lists
        ' are read from the command's parameter collection.
        CreateParameters(cmd)
        ' Each parameter adds one bracketed column and one positional "?" placeholder. Values
        ' bind to the placeholders by position, so the order in CreateParameters decides which
        ' value goes into which column. Each column name is the parameter name with "@"
        ' removed, so a parameter name must match its column exactly.
        For Each param As [Parameter] In cmd.Parameters
            columns.Append("[")
            ' Replace removes every "@" in the name, not just the leading one. A column name
            ' containing "@" would therefore not survive this step.
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            ' Every parameter gets exactly one placeholder, so the number of columns and the
            ' number of placeholders always match.
            values.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from both lists. With the eleven
        ' parameters from CreateParameters, the statement has eleven columns and eleven "?"
        ' placeholders. If CreateParameters appended nothing, the length would be -1 and
        ' ToString would throw ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' UPDATE gets all eleven parameters, including the key. GetSQLUpdate builds the statement
    ''' text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' A new command is built on each call, with the full parameter list from CreateParameters.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The base builds the UPDATE text from the whole parameter collection, so the key
        ' parameters are in that collection along with the data columns.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' The DELETE command binds only the key, in contrast to INSERT and UPDATE, which bind all
        ' eleven parameters.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the two key columns are bound. NumCapRH_eAso and the data columns play no part
        ' in deleting a row.
        cmd.Parameters.Append(_AsoExames.Parameters.NumAso_eAso)
        ' NumAso_eAso is appended first and Numero_eAso second, in the same order as
        ' GetPrimaryKeyFields.
        cmd.Parameters.Append(_AsoExames.Parameters.Numero_eAso)
        ' The text from CriaDeclaracaoParametros must come first, and the DELETE with the key
        ' condition is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' MyBase here calls the base GetWherePrimaryKey directly, whereas LoadByPrimaryKey calls
        ' it without a qualifier.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Sets the parameter order for INSERT and UPDATE. Adding a column means adding it here as
    ''' well as in Parameters and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' NumCapRH_eAso is appended first, so in the INSERT it is the first column and the first
        ' placeholder.
        cmd.Parameters.Append(_AsoExames.Parameters.NumCapRH_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.NumAso_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.Numero_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.DataExame_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.DataAlt_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.UsrAlt_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.CodTes_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.TipoTabTes_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.OrdemExame_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.IndicativoResultado_eAso)
        cmd.Parameters.Append(_AsoExames.Parameters.Observacao_eAso)
    End Sub

    ''' <summary>
    ''' The key is NumAso_eAso plus Numero_eAso. This must match LoadByPrimaryKey,
    ''' GetDeleteCommand and both Delete overloads, which bind exactly these two columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The array order, NumAso_eAso then Numero_eAso, is the same order in which the delete
        ' command and LoadByPrimaryKey add their key parameters.
        Return New String() {ColumnNames.NumAso_eAso, ColumnNames.Numero_eAso}
    End Function
#End Region

#Region "Join"

    ''' <summary>
    ''' A JoinClause wraps one JoinParameter. Conditions live in that parameter's JoinConditions
    ''' dictionary, keyed by column text, and the per-column fields only cache what was found in or
    ''' added to that dictionary.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' The clause only wraps the JoinParameter it is given. Conditions added through it are
        ''' stored in that parameter, not in the clause.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built over the same JoinParameter, not over this clause, so
                    ' both write into the one JoinConditions dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set of this join.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column name is passed on unchanged, with no brackets or alias added here.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Only the result columns are cleared. Join conditions and the cached conditions stay as
        ''' they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Both the stored conditions and the eleven cached fields are cleared. Clearing only the
        ''' dictionary would leave the column properties returning conditions that are no longer in
        ''' the join. The method is Protected, so only a derived JoinClause can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCapRH_eAso_J = Nothing
            Me._NumAso_eAso_J = Nothing
            Me._Numero_eAso_J = Nothing
            Me._DataExame_eAso_J = Nothing
            Me._DataAlt_eAso_J = Nothing
            Me._UsrAlt_eAso_J = Nothing
            Me._CodTes_eAso_J = Nothing
            Me._TipoTabTes_eAso_J = Nothing
            Me._OrdemExame_eAso_J = Nothing
            Me._IndicativoResultado_eAso_J = Nothing
            Me._Observacao_eAso_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for one column, adding it first if it does not exist yet. With
        ''' FromJoinClause set to Nothing the key is the bare column name, which is the same key the
        ''' tear-off properties use, so both paths share one condition per column.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As [Parameter], Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            Dim jcondition As JoinCondition

            ' Without a source clause, the bare column name is used. With one, the name is
            ' qualified by that clause's alias; for example, alias A and parameter
            ' @NumAso_eAso give "[A].[NumAso_eAso]".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")

            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Conditions are keyed by the column name built above. Asking twice for the same
            ' column returns the existing condition instead of adding a second one.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                ' Operand is used only when a new condition is created. For example, asking for a
                ' column first with Equal and then with another operand returns the Equal
                ' condition both times.
                jcondition = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' The last argument is Nothing here, whereas the tear-off properties pass
                ' "AsoExames" in that position.
                jcondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jcondition)
            End If

            Return jcondition

        End Function

        Public ReadOnly Property NumCapRH_eAso() As JoinCondition
            Get
                If _NumCapRH_eAso_J Is Nothing Then
                    ' The same caching as the where clause applies, but here the tear-off itself
                    ' also checks the dictionary. Reads through TearOff do not add duplicates
                    ' either.
                    _NumCapRH_eAso_J = TearOff.NumCapRH_eAso
                End If
                Return _NumCapRH_eAso_J
            End Get
        End Property

        Public ReadOnly Property NumAso_eAso() As JoinCondition
            Get
                If _NumAso_eAso_J Is Nothing Then
                    _NumAso_eAso_J = TearOff.NumAso_eAso
                End If
                Return _NumAso_eAso_J
            End Get
        End Property

        Public ReadOnly Property Numero_eAso() As JoinCondition
            Get
                If _Numero_eAso_J Is Nothing Then
                    _Numero_eAso_J = TearOff.Numero_eAso
                End If
                Return _Numero_eAso_J
            End Get
        End Property

        Public ReadOnly Property DataExame_eAso() As JoinCondition
            Get
                If _DataExame_eAso_J Is Nothing Then
                    _DataExame_eAso_J = TearOff.DataExame_eAso
                End If
                Return _DataExame_eAso_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_eAso() As JoinCondition
            Get
                If _DataAlt_eAso_J Is Nothing Then
                    _DataAlt_eAso_J = TearOff.DataAlt_eAso
                End If
                Return _DataAlt_eAso_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_eAso() As JoinCondition
            Get
                If _UsrAlt_eAso_J Is Nothing Then
                    _UsrAlt_eAso_J = TearOff.UsrAlt_eAso
                End If
                Return _UsrAlt_eAso_J
            End Get
        End Property

        Public ReadOnly Property CodTes_eAso() As JoinCondition
            Get
                If _CodTes_eAso_J Is Nothing Then
                    _CodTes_eAso_J = TearOff.CodTes_eAso
                End If
                Return _CodTes_eAso_J
            End Get
        End Property

        Public ReadOnly Property TipoTabTes_eAso() As JoinCondition
            Get
                If _TipoTabTes_eAso_J Is Nothing Then
                    _TipoTabTes_eAso_J = TearOff.TipoTabTes_eAso
                End If
                Return _TipoTabTes_eAso_J
            End Get
        End Property

        Public ReadOnly Property OrdemExame_eAso() As JoinCondition
            Get
                If _OrdemExame_eAso_J Is Nothing Then
                    _OrdemExame_eAso_J = TearOff.OrdemExame_eAso
                End If
                Return _OrdemExame_eAso_J
            End Get
        End Property

        Public ReadOnly Property IndicativoResultado_eAso() As JoinCondition
            Get
                If _IndicativoResultado_eAso_J Is Nothing Then
                    _IndicativoResultado_eAso_J = TearOff.IndicativoResultado_eAso
                End If
                Return _IndicativoResultado_eAso_J
            End Get
        End Property

        Public ReadOnly Property Observacao_eAso() As JoinCondition
            Get
                If _Observacao_eAso_J Is Nothing Then
                    _Observacao_eAso_J = TearOff.Observacao_eAso
                End If
                Return _Observacao_eAso_J
            End Get
        End Property

        ''' <summary>
        ''' These fields are cleared only by ClearJoinConditions. A JoinClause returned by
        ''' JoinsProxy starts with all of them at Nothing.
        ''' </summary>
        Private _NumCapRH_eAso_J As JoinCondition = Nothing
        Private _NumAso_eAso_J As JoinCondition = Nothing
        Private _Numero_eAso_J As JoinCondition = Nothing
        Private _DataExame_eAso_J As JoinCondition = Nothing
        Private _DataAlt_eAso_J As JoinCondition = Nothing
        Private _UsrAlt_eAso_J As JoinCondition = Nothing
        Private _CodTes_eAso_J As JoinCondition = Nothing
        Private _TipoTabTes_eAso_J As JoinCondition = Nothing
        Private _OrdemExame_eAso_J As JoinCondition = Nothing
        Private _IndicativoResultado_eAso_J As JoinCondition = Nothing
        Private _Observacao_eAso_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            Public ReadOnly Property NumCapRH_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    ' Keyed by the bare column name, so repeated access returns the same
                    ' condition and never adds a duplicate.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.NumCapRH_eAso)
                    Else
                        ' The literal "AsoExames" is passed, not QuerySource. The two match only
                        ' as long as the constructor keeps setting QuerySource to that same text.
                        jcondition = New JoinCondition(ColumnNames.NumCapRH_eAso, Parameters.NumCapRH_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property NumAso_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    ' A condition added earlier for this column name, including one added through
                    ' AddJoinCondition without a source clause, is returned here instead of being
                    ' replaced.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAso_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.NumAso_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.NumAso_eAso, Parameters.NumAso_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property Numero_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Numero_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.Numero_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.Numero_eAso, Parameters.Numero_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property DataExame_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExame_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.DataExame_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.DataExame_eAso, Parameters.DataExame_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property DataAlt_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.DataAlt_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.DataAlt_eAso, Parameters.DataAlt_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property UsrAlt_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.UsrAlt_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.UsrAlt_eAso, Parameters.UsrAlt_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property CodTes_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTes_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.CodTes_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.CodTes_eAso, Parameters.CodTes_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property TipoTabTes_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTabTes_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.TipoTabTes_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.TipoTabTes_eAso, Parameters.TipoTabTes_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property OrdemExame_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.OrdemExame_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.OrdemExame_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.OrdemExame_eAso, Parameters.OrdemExame_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property IndicativoResultado_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IndicativoResultado_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.IndicativoResultado_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.IndicativoResultado_eAso, Parameters.IndicativoResultado_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Public ReadOnly Property Observacao_eAso() As JoinCondition
                Get

                    Dim jcondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_eAso) Then
                        jcondition = Me._clause.JoinConditions(ColumnNames.Observacao_eAso)
                    Else
                        jcondition = New JoinCondition(ColumnNames.Observacao_eAso, Parameters.Observacao_eAso, "", WhereParameter.Operand.Equal, False, Nothing, "AsoExames")
                        Me._clause.AddJoinCondition(jcondition)
                    End If

                    Return jcondition

                End Get
            End Property
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The proxy is the join list that the Joins property registers with the query. It inherits its
    ''' storage from ListJoinsParameter and adds only typed lookup by alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Each lookup wraps the stored join parameter in a new JoinClause. Conditions are kept
        ''' in the join parameter and survive between lookups, but the per-column caches of the
        ''' wrapper do not. An unknown alias returns Nothing.
        ''' </summary>
        Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so the base Item is read only for an alias that is
                ' present.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region

    ''' <summary>
    ''' Throw with no argument rethrows the original exception with its stack trace intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAsoExamesInfo As AsoExamesInfo)
        ' ValidaDados delegates to ValidaDadosNotNull. Insert, Alter and the info-object AddNew
        ' all go through it before they touch any data.
        Try
            ValidaDadosNotNull(objAsoExamesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumAso_eAso As Integer, ByVal Numero_eAso As Integer)
    End Sub

    ''' <summary>
    ''' Checks three required fields of the info object: the two dates and UsrAlt_eAso. The key
    ''' fields, NumCapRH_eAso and the five optional columns are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAsoExamesInfo As AsoExamesInfo)
        Dim camposRequeridos As String = ""

        Try
            ' Each check appends the field name and a comma to camposRequeridos, so one
            ' exception reports every missing field at once. For example, a missing exam date
            ' and a missing user give "DataExame_eAso,UsrAlt_eAso,", with a trailing comma.
            ' The date checks compare against the midnight-only time literal.
            If (objAsoExamesInfo.DataExame_eAso = "#12:00:00 AM#") Then
                camposRequeridos = camposRequeridos & "DataExame_eAso" & ","
            End If
            If (objAsoExamesInfo.DataAlt_eAso = "#12:00:00 AM#") Then
                camposRequeridos = camposRequeridos & "DataAlt_eAso" & ","
            End If
            ' Only Nothing counts as missing here. An empty string passes this check
            ' unchanged.
            If (objAsoExamesInfo.UsrAlt_eAso Is Nothing) Then
                camposRequeridos = camposRequeridos & "UsrAlt_eAso" & ","
            End If

            ' Nothing is thrown until all three checks have run. An empty list means every
            ' required field is present.
            If (camposRequeridos <> "") Then
                Throw New ExceptionValoresInvalidos("", camposRequeridos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before any row is added or moved to. A failed check therefore leaves the
    ''' recordset unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAsoExamesInfo As AsoExamesInfo)
        ' Copies an info object into the recordset, either into the loaded row with the same key
        ' or into a new row. The method changes the local recordset only; it does not itself call
        ' the database.
        Try
            ValidaDados(objAsoExamesInfo)

            ' When rows are already loaded, the row with the same key is looked up first. A
            ' new row is added only if none is found; otherwise the assignments below
            ' overwrite the row that was found. An empty recordset always gets a new row.
            If (Me.RowCount <> 0) Then
                ' FindByPrimaryKey positions DefaultView. EOF after it means the key was not found
                ' among the loaded rows.
                Me.FindByPrimaryKey(objAsoExamesInfo)
                ' When the key is found, no row is added, and the cursor stays on the found row
                ' for the assignments below.
                If (Me.DefaultView.EOF) Then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End If

            ' The first six columns are always copied, even when the source holds a default
            ' value. Only the five optional columns below keep a null from the source.
            Me.NumCapRH_eAso = objAsoExamesInfo.NumCapRH_eAso
            ' The key values are copied even when overwriting a found row, which simply writes
            ' back the key that row was found by.
            Me.NumAso_eAso = objAsoExamesInfo.NumAso_eAso
            Me.Numero_eAso = objAsoExamesInfo.Numero_eAso
            Me.DataExame_eAso = objAsoExamesInfo.DataExame_eAso
            Me.DataAlt_eAso = objAsoExamesInfo.DataAlt_eAso
            Me.UsrAlt_eAso = objAsoExamesInfo.UsrAlt_eAso
            ' A null optional column in the source becomes null here, not the default value of
            ' the typed property.
            If (objAsoExamesInfo.IsColumnNull(objAsoExamesInfo.ColumnNames().CodTes_eAso)) Then
                Me.SetColumnNull(objAsoExamesInfo.ColumnNames().CodTes_eAso)
            Else
                Me.CodTes_eAso = objAsoExamesInfo.CodTes_eAso
            End If
            If (objAsoExamesInfo.IsColumnNull(objAsoExamesInfo.ColumnNames().TipoTabTes_eAso)) Then
                Me.SetColumnNull(objAsoExamesInfo.ColumnNames().TipoTabTes_eAso)
            Else
                Me.TipoTabTes_eAso = objAsoExamesInfo.TipoTabTes_eAso
            End If
            If (objAsoExamesInfo.IsColumnNull(objAsoExamesInfo.ColumnNames().OrdemExame_eAso)) Then
                Me.SetColumnNull(objAsoExamesInfo.ColumnNames().OrdemExame_eAso)
            Else
                Me.OrdemExame_eAso = objAsoExamesInfo.OrdemExame_eAso
            End If
            If (objAsoExamesInfo.IsColumnNull(objAsoExamesInfo.ColumnNames().IndicativoResultado_eAso)) Then
                Me.SetColumnNull(objAsoExamesInfo.ColumnNames().IndicativoResultado_eAso)
            Else
                Me.IndicativoResultado_eAso = objAsoExamesInfo.IndicativoResultado_eAso
            End If
            If (objAsoExamesInfo.IsColumnNull(objAsoExamesInfo.ColumnNames().Observacao_eAso)) Then
                Me.SetColumnNull(objAsoExamesInfo.ColumnNames().Observacao_eAso)
            Else
                Me.Observacao_eAso = objAsoExamesInfo.Observacao_eAso
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an invalid object never reaches the base insert.
    ''' </summary>
    Public Sub Insert(ByVal objAsoExamesInfo As AsoExamesInfo)
        Try
            ValidaDados(objAsoExamesInfo)
            ' The info object is passed to the base Insert only after ValidaDados has returned
            ' without throwing.
            MyBase.Insert(objAsoExamesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate, then hand the object to the base update.
    ''' </summary>
    Public Sub Alter(ByVal objAsoExamesInfo As AsoExamesInfo)
        Try
            ValidaDados(objAsoExamesInfo)
            ' The info object is passed to the base Alter only after ValidaDados has returned
            ' without throwing.
            MyBase.Alter(objAsoExamesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object with only the key set; every other field keeps its default. It
    ''' then goes through the same path as the overload that takes an info object.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumAso_eAso As Integer, ByVal Numero_eAso As Integer)
        Try
            ValidaDELETE(NumAso_eAso, Numero_eAso)
            ' Every field of this object other than the two keys keeps the default set by
            ' AsoExamesInfo, and only the key is assigned below.
            Dim objAsoExamesInfo As AsoExamesInfo = New AsoExamesInfo()

            objAsoExamesInfo.NumAso_eAso = NumAso_eAso
            objAsoExamesInfo.Numero_eAso = Numero_eAso
            ' Me.Delete resolves to the info-object overload on this same instance, so the
            ' database delete and the local row removal both run from there.
            Me.Delete(objAsoExamesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objAsoExamesInfo As AsoExamesInfo)
        Dim objAsoExames As New AsoExames()
        Try
            ValidaDELETE(objAsoExamesInfo.NumAso_eAso, objAsoExamesInfo.Numero_eAso)
            ' The row is removed from the database first. Then, if rows are loaded, the
            ' matching row is also dropped from the local recordset, so the two stay in step.
            MyBase.Delete(objAsoExamesInfo)
            ' The local step runs only when rows are loaded. With an empty recordset, only the
            ' database delete takes place.
            If (Me.RowCount <> 0) Then
                ' This call and RestaurarPosicaoFiltro bracket the lookup and the local delete,
                ' because FindByPrimaryKey moves the cursor.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info object holding only the two key fields is used for the lookup,
                ' so no other values take part in the search.
                Dim novoAsoExamesInfo As New AsoExamesInfo()
                novoAsoExamesInfo.NumAso_eAso = objAsoExamesInfo.NumAso_eAso
                novoAsoExamesInfo.Numero_eAso = objAsoExamesInfo.Numero_eAso
                Me.FindByPrimaryKey(novoAsoExamesInfo)
                ' If the key is not among the loaded rows, nothing is removed locally and only
                ' the database delete takes effect.
                If (Not Me.DefaultView.EOF) Then
                    ' adAffectCurrent limits the delete to the record the cursor is on, which is
                    ' the one FindByPrimaryKey just found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepts only the current, just-deleted row. Pending changes on other
                    ' rows are left as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was removed, so every call to ArmazenarPosicaoEFiltro
                ' above is matched by this one.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new AsoExamesInfo filled from the current row. Changing the returned object does
    ''' not change the recordset.
    ''' </summary>
    Public Function GetInfoData() As AsoExamesInfo
        Dim objAsoExamesInfo As New AsoExamesInfo()
        ' A recordset with no current row is at BOF or at EOF. In that case the returned
        ' object keeps all its defaults, and no field is read.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The six required columns are copied without a null check, as in the assignments in
            ' AddNew.
            objAsoExamesInfo.NumCapRH_eAso = Me.NumCapRH_eAso
            objAsoExamesInfo.NumAso_eAso = Me.NumAso_eAso
            objAsoExamesInfo.Numero_eAso = Me.Numero_eAso
            objAsoExamesInfo.DataExame_eAso = Me.DataExame_eAso
            objAsoExamesInfo.DataAlt_eAso = Me.DataAlt_eAso
            objAsoExamesInfo.UsrAlt_eAso = Me.UsrAlt_eAso
            ' A null optional column is not copied, so the matching field on the returned
            ' object keeps its default value.
            If Not Me.IsColumnNull(ColumnNames.CodTes_eAso) Then
                objAsoExamesInfo.CodTes_eAso = Me.CodTes_eAso
            End If
            If Not Me.IsColumnNull(ColumnNames.TipoTabTes_eAso) Then
                objAsoExamesInfo.TipoTabTes_eAso = Me.TipoTabTes_eAso
            End If
            If Not Me.IsColumnNull(ColumnNames.OrdemExame_eAso) Then
                objAsoExamesInfo.OrdemExame_eAso = Me.OrdemExame_eAso
            End If
            If Not Me.IsColumnNull(ColumnNames.IndicativoResultado_eAso) Then
                objAsoExamesInfo.IndicativoResultado_eAso = Me.IndicativoResultado_eAso
            End If
            If Not Me.IsColumnNull(ColumnNames.Observacao_eAso) Then
                objAsoExamesInfo.Observacao_eAso = Me.Observacao_eAso
            End If
        End If

        Return objAsoExamesInfo
    End Function

    ''' <summary>
    ''' Moves the cursor and returns nothing. Afterwards the typed properties and GetInfoData read
    ''' the row the cursor ends on.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount moves one step per row after the first, which leaves
        ' the cursor on the last row. For example, with 3 rows, an index of 5 rewinds and then
        ' moves 2 times.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount minus 1 times. With 0 or 1 rows it does not run, and the
            ' cursor stays where Rewind left it.
            For i As Integer = 0 To Me.RowCount - 2 Step 1
                Me.MoveNext()
            Next
            Return
        ElseIf Index <= 0 Then
            ' Zero and every negative index rewind to the first row. For example, an index of -4
            ' ends on the same row as 0.
            Me.Rewind()
            Return
        End If

        ' The cursor ends on the row with that zero-based index. For example, an index of 2
        ' rewinds and moves twice, landing on the third row. The cost grows with the index,
        ' because every call starts from the beginning.
        Me.Rewind()

        For i As Integer = 0 To Index - 1 Step 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Stays Nothing until Joins is first read, so no join list is registered with the query before
    ''' then.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and registered with the query only once. Later reads return the
    ''' same list, so joins added earlier are kept.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                ' SetJoins runs once per entity. Joins added later go into the same registered
                ' list.
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Both fields stay Nothing until Where or Aggregate is first read. After that the same clause
    ''' object is returned for the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Holds one Field per column, which the typed properties pass to GetField together with
    ''' the column name.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' A plain holder with one Field slot per column. Each slot starts as Nothing and is paired
    ''' with its column name in every GetField call made by the typed properties.
    ''' </summary>
    Private Class MyFields
        Public Property NumCapRH_eAso() As Field
            Get
                Return _NumCapRH_eAso
            End Get
            Set(ByVal Value As Field)
                _NumCapRH_eAso = Value
            End Set
        End Property
        Public Property NumAso_eAso() As Field
            Get
                Return _NumAso_eAso
            End Get
            Set(ByVal Value As Field)
                _NumAso_eAso = Value
            End Set
        End Property
        Public Property Numero_eAso() As Field
            Get
                Return _Numero_eAso
            End Get
            Set(ByVal Value As Field)
                _Numero_eAso = Value
            End Set
        End Property
        Public Property DataExame_eAso() As Field
            Get
                Return _DataExame_eAso
            End Get
            Set(ByVal Value As Field)
                _DataExame_eAso = Value
            End Set
        End Property
        Public Property DataAlt_eAso() As Field
            Get
                Return _DataAlt_eAso
            End Get
            Set(ByVal Value As Field)
                _DataAlt_eAso = Value
            End Set
        End Property
        Public Property UsrAlt_eAso() As Field
            Get
                Return _UsrAlt_eAso
            End Get
            Set(ByVal Value As Field)
                _UsrAlt_eAso = Value
            End Set
        End Property
        Public Property CodTes_eAso() As Field
            Get
                Return _CodTes_eAso
            End Get
            Set(ByVal Value As Field)
                _CodTes_eAso = Value
            End Set
        End Property
        Public Property TipoTabTes_eAso() As Field
            Get
                Return _TipoTabTes_eAso
            End Get
            Set(ByVal Value As Field)
                _TipoTabTes_eAso = Value
            End Set
        End Property
        Public Property OrdemExame_eAso() As Field
            Get
                Return _OrdemExame_eAso
            End Get
            Set(ByVal Value As Field)
                _OrdemExame_eAso = Value
            End Set
        End Property
        Public Property IndicativoResultado_eAso() As Field
            Get
                Return _IndicativoResultado_eAso
            End Get
            Set(ByVal Value As Field)
                _IndicativoResultado_eAso = Value
            End Set
        End Property
        Public Property Observacao_eAso() As Field
            Get
                Return _Observacao_eAso
            End Get
            Set(ByVal Value As Field)
                _Observacao_eAso = Value
            End Set
        End Property
        Private _NumCapRH_eAso As Field
        Private _NumAso_eAso As Field
        Private _Numero_eAso As Field
        Private _DataExame_eAso As Field
        Private _DataAlt_eAso As Field
        Private _UsrAlt_eAso As Field
        Private _CodTes_eAso As Field
        Private _TipoTabTes_eAso As Field
        Private _OrdemExame_eAso As Field
        Private _IndicativoResultado_eAso As Field
        Private _Observacao_eAso As Field
    End Class
End Class
