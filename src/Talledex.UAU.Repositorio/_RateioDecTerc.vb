' Maps one database table onto an ADO recordset held by the base entity, and exposes each column
' of the current row twice: as a typed property, and as a string property that turns empty text
' into null. Data comes in through info objects. AddNew, Insert and Alter first require the two
' dates, then copy or send the values, and GetInfoData copies the current row back out into a new
' info. The insert, update and delete commands all draw their parameters from the Parameters
' class, and CreateParameters fixes one order, with the key last, that the insert text depends on.
' The where, aggregate and join builders register conditions on the base Query and keep them until
' a reset, so those conditions stay in place for every later use of that Query.
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' This is the base class for the RateioDecTerc table. It provides typed accessors over the
''' current row of an ADO recordset, commands for insert, update and delete, and builders for
''' where, aggregate and join clauses. Num_RatDecTerc is both the only key column and the
''' identity column.
''' </summary>
Public MustInherit Class _RateioDecTerc
    Inherits SqlClientEntity

    ''' <summary>
    ''' Created together with the entity. Every typed getter and setter hands one of its slots to
    ''' GetField along with the column name. In the code shown, this field is assigned only here.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. From then on the same WhereClause,
    ''' with its cached conditions, serves every later read on this entity until WhereClauseReset
    ''' clears those conditions.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Filled lazily by the Aggregate property in the same way, so an entity that never touches
    ''' aggregates never creates the clause object or registers anything through it.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Filled by the Joins property. That property is also the only place in this class that hands
    ''' a join list to Query.SetJoins, so while this is Nothing, no join list has been registered
    ''' from here.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource names the table used in every statement this class builds, and in the column
    ''' keys registered on the where clause.
    ''' </summary>
    Public Sub New()
        ' Each statement text built below reads Me.QuerySource at the moment it is built, and the
        ' where tear-offs pass it to AddWhereParemeter. The value set here is therefore what
        ' reaches them, unless it is changed before those calls.
        Me.QuerySource = "RateioDecTerc"
    End Sub

    ''' <summary>
    ''' Adds a blank row only. The overload that takes an info also fills it in.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' The info overload of AddNew calls MyBase.AddNew directly rather than Me.AddNew. A
        ' further override of this parameterless method in a derived class is therefore not run
        ' when rows are added from an info.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. parametros is passed as Nothing because the
    ''' text has no markers.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' The table name is written here without brackets, while LoadByPrimaryKey and the delete
        ' text wrap it in [ ]. The Boolean comes straight from LoadFromSql, and this method adds
        ' no check of its own. The text is fixed, so conditions gathered through Where are not
        ' written into it here.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the row whose identity key equals Num_RatDecTerc. The key value travels in
    ''' parametros instead of being written into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_RatDecTerc As Integer) As Boolean
        ' The dictionary is keyed by the parameter object, and the entry holds the key value. The
        ' same dictionary goes to both CriaDeclaracaoParametros and LoadFromSql, so both calls see
        ' one parameter and one value.
        Dim parametros As New ListDictionary
        Dim where As String = ""
        ' Parameters.Num_RatDecTerc builds a fresh parameter on each access. The object created by
        ' this access becomes the dictionary key, and another read of that property elsewhere
        ' would give a different object.
        parametros.Add(Parameters.Num_RatDecTerc, Num_RatDecTerc)
        ' This overload of CriaDeclaracaoParametros takes the dictionary. GetDeleteCommand uses
        ' the overload that takes a command, and both put the result ahead of the statement text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' The text after "WHERE " is still empty here. The key condition from
        ' GetWherePrimaryKey is joined on only in the LoadFromSql call below, so the final
        ' text is the output of CriaDeclaracaoParametros, then the SELECT, then the key
        ' condition. The value of `where` must be concatenated after the SELECT text for the
        ' statement to be complete.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        where = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Hands out column names as instance properties, which COM callers can reach. ColumnNames
    ''' offers only constants and is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As RateioDecTercColumnNames
        ' A Static local in an instance method is kept per instance. Each entity creates its
        ' column-name object on the first call and returns that same object afterwards.
        Static colNames As RateioDecTercColumnNames
        ' The object is created on the first call only. Later calls on the same entity return that
        ' object, so two results from one entity are the same reference.
        If colNames Is Nothing Then
            colNames = New RateioDecTercColumnNames
        End If
        Return colNames
    End Function

#Region "Properties"

    ''' <summary>
    ''' The insert leaves this column out of its list and reads the key back through the output
    ''' parameter. For update, the key parameter is appended last. For delete, it is the only
    ''' parameter appended.
    ''' </summary>
    Public Overridable Property Num_RatDecTerc() As Integer
        Get
            ' Every typed property reads and writes the current row of the loaded recordset.
            ' GetField receives both the MyFields slot and the column name.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_RatDecTerc, "Num_RatDecTerc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_RatDecTerc, "Num_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter declared for this column. A wider number such as 40000
    ''' cannot be assigned here, because no Short can hold it, so the conversion to Short fails
    ''' before SetShort runs.
    ''' </summary>
    Public Overridable Property Empresa_RatDecTerc() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RatDecTerc, "Empresa_RatDecTerc"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_RatDecTerc, "Empresa_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as VarChar with declared size 5 in Parameters. This setter does not check the length,
    ''' so longer text reaches SetString exactly as given.
    ''' </summary>
    Public Overridable Property Obra_RatDecTerc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_RatDecTerc, "Obra_RatDecTerc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_RatDecTerc, "Obra_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew copies this column from the info with no null check, so the row receives the info's
    ''' Integer value even when the info marks the column as null.
    ''' </summary>
    Public Overridable Property NumCapRH_RatDecTerc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_RatDecTerc, "NumCapRH_RatDecTerc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_RatDecTerc, "NumCapRH_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the two dates ValidaDadosNotNull requires. AddNew, Insert and Alter refuse an info
    ''' whose value here equals the literal that method compares against.
    ''' </summary>
    Public Overridable Property DataFolha_RatDecTerc() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_RatDecTerc, "DataFolha_RatDecTerc"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_RatDecTerc, "DataFolha_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is a bit column, so only two values exist. A null reads back as "" through
    ''' s_TipoProcesso_RatDecTerc, not as False.
    ''' </summary>
    Public Overridable Property TipoProcesso_RatDecTerc() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoProcesso_RatDecTerc, "TipoProcesso_RatDecTerc"))
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean setter can only write False or True. To store null in this bit column,
            ' assign empty text to s_TipoProcesso_RatDecTerc instead.
            MyBase.SetBoolean(MyBase.GetField(fields.TipoProcesso_RatDecTerc, "TipoProcesso_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumProc is null-checked both in AddNew and in GetInfoData. An info that leaves it null
    ''' therefore keeps the column null through a round trip, unlike NumCapRH.
    ''' </summary>
    Public Overridable Property NumProc_RatDecTerc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_RatDecTerc, "NumProc_RatDecTerc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_RatDecTerc, "NumProc_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Amounts are Double both here and in their adDouble parameters, so values pass through binary
    ''' floating point. A value such as 0.1 is held as the nearest Double, not as an exact decimal,
    ''' and sums of many amounts can drift in the last digits.
    ''' </summary>
    Public Overridable Property ValorProcesso_RatDecTerc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorProcesso_RatDecTerc, "ValorProcesso_RatDecTerc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorProcesso_RatDecTerc, "ValorProcesso_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Copied from the info without a null check, like ValorProcesso, so AddNew writes the info's
    ''' Double value here whether or not the info marks it as null.
    ''' </summary>
    Public Overridable Property Porcentual_RatDecTerc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_RatDecTerc, "Porcentual_RatDecTerc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Porcentual_RatDecTerc, "Porcentual_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The second required date. ValidaDadosNotNull tests it after DataFolha, and when both fail,
    ''' both names go into a single exception.
    ''' </summary>
    Public Overridable Property DataPrevistaPgto_RatDecTerc() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatDecTerc, "DataPrevistaPgto_RatDecTerc"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatDecTerc, "DataPrevistaPgto_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional date. AddNew keeps a null from the info as null here, and GetInfoData leaves the
    ''' info's field unassigned when this column is null.
    ''' </summary>
    Public Overridable Property DataPgto_RatDecTerc() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_RatDecTerc, "DataPgto_RatDecTerc"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_RatDecTerc, "DataPgto_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Sent as VarChar with declared size 150 in Parameters, the largest size declared for any text
    ''' column of this table.
    ''' </summary>
    Public Overridable Property ChequeNominal_RatDecTerc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_RatDecTerc, "ChequeNominal_RatDecTerc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChequeNominal_RatDecTerc, "ChequeNominal_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared with the same VarChar size in Parameters as Obra_RatDecTerc. The empty-to-null rule
    ''' described on the string properties applies to it too.
    ''' </summary>
    Public Overridable Property CodTv_RatDecTerc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodTv_RatDecTerc, "CodTv_RatDecTerc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodTv_RatDecTerc, "CodTv_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValorTribInss, ValorTribIrrf, ValorTribFGTS and ValorFGTS follow one pattern: Double in
    ''' memory, null-checked on copy in both AddNew and GetInfoData, and declared with the same size
    ''' arguments in Parameters.
    ''' </summary>
    Public Overridable Property ValorTribInss_RatDecTerc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInss_RatDecTerc, "ValorTribInss_RatDecTerc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribInss_RatDecTerc, "ValorTribInss_RatDecTerc"), Value)
        End Set
    End Property

    Public Overridable Property ValorTribIrrf_RatDecTerc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrf_RatDecTerc, "ValorTribIrrf_RatDecTerc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrf_RatDecTerc, "ValorTribIrrf_RatDecTerc"), Value)
        End Set
    End Property

    Public Overridable Property ValorTribFGTS_RatDecTerc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFGTS_RatDecTerc, "ValorTribFGTS_RatDecTerc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribFGTS_RatDecTerc, "ValorTribFGTS_RatDecTerc"), Value)
        End Set
    End Property

    Public Overridable Property ValorFGTS_RatDecTerc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTS_RatDecTerc, "ValorFGTS_RatDecTerc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFGTS_RatDecTerc, "ValorFGTS_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer column that, unlike NumCapRH, is null-checked on copy in AddNew and GetInfoData,
    ''' so a null in the info stays null in the row.
    ''' </summary>
    Public Overridable Property CodPesFav_RatDecTerc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_RatDecTerc, "CodPesFav_RatDecTerc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_RatDecTerc, "CodPesFav_RatDecTerc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last data column appended in CreateParameters, directly before the key. AddNew and
    ''' GetInfoData both copy it without a null check.
    ''' </summary>
    Public Overridable Property ValorDepFPAS_RatDecTerc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorDepFPAS_RatDecTerc, "ValorDepFPAS_RatDecTerc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorDepFPAS_RatDecTerc, "ValorDepFPAS_RatDecTerc"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string properties map between empty text and database null in both directions.
    ''' Setting "" stores null, and a null column reads back as "". Any other text goes through
    ''' the matching typed property, so the parsing rules come from the Set...AsString helpers.
    ''' </summary>
    Public Overridable Property s_Num_RatDecTerc() As String
        Get
            ' The null test comes first and needs only the column name. GetField and the typed
            ' getter are therefore reached only when the column holds a value.
            If MyBase.IsColumnNull("Num_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RatDecTerc, "Num_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, = between strings treats Nothing as equal to empty text, so
            ' assigning Nothing here also stores null, not an error.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_RatDecTerc")
            Else
                ' Non-empty text is parsed by SetIntegerAsString and then assigned through the
                ' typed property. An override of Num_RatDecTerc in a derived class therefore also
                ' sees values set as text.
                Me.Num_RatDecTerc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("Empresa_RatDecTerc") Then
                Return String.Empty
            Else
                ' The text comes from GetShortAsString, so number formatting is decided by that
                ' helper and not by this class.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RatDecTerc, "Empresa_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_RatDecTerc")
            Else
                ' Text must parse to a value a Short can hold. "70000", for example, cannot be
                ' stored through this property, because no Short can represent it.
                Me.Empresa_RatDecTerc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns this rule means "" and null cannot be told apart through this property,
    ''' and an empty string cannot be stored this way.
    ''' </summary>
    Public Overridable Property s_Obra_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("Obra_RatDecTerc") Then
                Return String.Empty
            Else
                ' GetStringAsString receives the field just as the numeric helpers do, so text
                ' columns read through the same path as the others.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RatDecTerc, "Obra_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_RatDecTerc")
            Else
                ' Any non-empty text, including a single space, is stored as text. Only exactly
                ' empty text, or Nothing, becomes null.
                Me.Obra_RatDecTerc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCapRH_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("NumCapRH_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_RatDecTerc, "NumCapRH_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCapRH_RatDecTerc")
            Else
                Me.NumCapRH_RatDecTerc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFolha_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("DataFolha_RatDecTerc") Then
                Return String.Empty
            Else
                ' Date text comes from GetDateTimeAsString, so the format a caller sees, including
                ' whether a time part appears, is set there.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_RatDecTerc, "DataFolha_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataFolha_RatDecTerc")
            Else
                ' SetDateTimeAsString parses the text first, and the resulting Date then goes
                ' through the typed DataFolha setter. Text that does not parse fails before the
                ' row changes.
                Me.DataFolha_RatDecTerc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoProcesso_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("TipoProcesso_RatDecTerc") Then
                Return String.Empty
            Else
                ' A non-null bit reads back through GetBooleanAsString, so only null gives empty
                ' text. False and True each give whatever text that helper produces.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoProcesso_RatDecTerc, "TipoProcesso_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoProcesso_RatDecTerc")
            Else
                ' SetBooleanAsString turns the text into a Boolean, and it decides which spellings
                ' are accepted.
                Me.TipoProcesso_RatDecTerc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("NumProc_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_RatDecTerc, "NumProc_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProc_RatDecTerc")
            Else
                Me.NumProc_RatDecTerc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorProcesso_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("ValorProcesso_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProcesso_RatDecTerc, "ValorProcesso_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorProcesso_RatDecTerc")
            Else
                ' Number text is parsed by SetDoubleAsString, so how decimal separators and
                ' grouping are read belongs to that helper.
                Me.ValorProcesso_RatDecTerc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Porcentual_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("Porcentual_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porcentual_RatDecTerc, "Porcentual_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Porcentual_RatDecTerc")
            Else
                Me.Porcentual_RatDecTerc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataPrevistaPgto_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("DataPrevistaPgto_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_RatDecTerc, "DataPrevistaPgto_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataPrevistaPgto_RatDecTerc")
            Else
                ' This property stores null on empty text without any date check. AddNew, Insert
                ' and Alter check this date on the info object, not on the row.
                Me.DataPrevistaPgto_RatDecTerc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataPgto_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("DataPgto_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_RatDecTerc, "DataPgto_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataPgto_RatDecTerc")
            Else
                ' Storing null here is consistent with AddNew, which also keeps a null DataPgto
                ' from the info as null.
                Me.DataPgto_RatDecTerc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same empty-to-null rule applies to ChequeNominal and CodTv. Text longer than the
    ''' parameter sizes declared in Parameters is not checked here.
    ''' </summary>
    Public Overridable Property s_ChequeNominal_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("ChequeNominal_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChequeNominal_RatDecTerc, "ChequeNominal_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ChequeNominal_RatDecTerc")
            Else
                ' Text is stored as given. Any length limit comes only from the VarChar size
                ' declared in Parameters once the value is sent.
                Me.ChequeNominal_RatDecTerc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTv_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("CodTv_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_RatDecTerc, "CodTv_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodTv_RatDecTerc")
            Else
                Me.CodTv_RatDecTerc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribInss_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("ValorTribInss_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInss_RatDecTerc, "ValorTribInss_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribInss_RatDecTerc")
            Else
                Me.ValorTribInss_RatDecTerc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribIrrf_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("ValorTribIrrf_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrf_RatDecTerc, "ValorTribIrrf_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribIrrf_RatDecTerc")
            Else
                Me.ValorTribIrrf_RatDecTerc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribFGTS_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("ValorTribFGTS_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribFGTS_RatDecTerc, "ValorTribFGTS_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribFGTS_RatDecTerc")
            Else
                Me.ValorTribFGTS_RatDecTerc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFGTS_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("ValorFGTS_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTS_RatDecTerc, "ValorFGTS_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorFGTS_RatDecTerc")
            Else
                Me.ValorFGTS_RatDecTerc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPesFav_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("CodPesFav_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesFav_RatDecTerc, "CodPesFav_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPesFav_RatDecTerc")
            Else
                ' Parsed as an Integer, so text outside the Integer range cannot be stored through
                ' this property.
                Me.CodPesFav_RatDecTerc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDepFPAS_RatDecTerc() As String
        Get
            If MyBase.IsColumnNull("ValorDepFPAS_RatDecTerc") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDepFPAS_RatDecTerc, "ValorDepFPAS_RatDecTerc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorDepFPAS_RatDecTerc")
            Else
                ' The empty-to-null rule works here, but AddNew writes this column from the info
                ' without a null check, so a row filled from an info always gets a Double here.
                Me.ValorDepFPAS_RatDecTerc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Created once per entity and reused. Conditions added through it stay registered on this
    ''' entity's Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause receives Me as its owner. Every condition it registers goes to this
            ' entity's Query and carries this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once per entity and reused. Aggregate columns stay registered on Query until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' The clause receives Me as its owner, so the aggregates it adds land on this entity's
            ' Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a parameterised INSERT over every column except the identity key, and appends a
    ''' SELECT that returns the new key through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command object is built on every call, so parameter values and directions from an
        ' earlier insert do not carry over.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' colunas and valores grow in step, one entry each per non-key parameter, so the nth name
        ' in the column list pairs with the nth marker in VALUES.
        Dim colunas As New StringBuilder()
        Dim valores As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters must be appended before the loop. The column list is built from the command's
        ' own parameter collection, not from ColumnNames.
        CreateParameters(cmd)

        ' The parameters are walked in the order they were appended, which is the order
        ' CreateParameters fixes.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            ' The key is left out of the column list because it is the identity column (see
            ' GetIdentityField). The database assigns it, and the value comes back through the
            ' output parameter instead.
            If param.Name <> Parameters.Num_RatDecTerc.Name Then
                colunas.Append("[")
                ' The column name is the parameter name with "@" removed, so every name in
                ' Parameters must match a table column exactly. For example,
                ' "@Obra_RatDecTerc" becomes "[Obra_RatDecTerc]".
                colunas.Append(param.Name.Replace("@", ""))
                colunas.Append("],")
                ' Each "?" is positional. The bracketed names in colunas are never matched to
                ' markers by name, only by place in the list.
                valores.Append("?,")
            End If
        Next

        ' Direction is set on the parameter held by this command, looked up by name. Changing
        ' it on Parameters.Num_RatDecTerc would not reach this command, because that property
        ' calls CriaADODBAParameter again on every access.
        cmd.Parameters(Parameters.Num_RatDecTerc.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' This runs the INSERT and then assigns SCOPE_IDENTITY() to the last "?" marker. ADO
        ' binds "?" markers by position, and Num_RatDecTerc is appended last in
        ' CreateParameters, so that marker is the key's output parameter. The 18 data columns
        ' give 18 markers in VALUES, and the key is the 19th. SCOPE_IDENTITY() returns the
        ' identity made in the current scope, so an identity created by a trigger on the table
        ' is not what comes back. The ToString(0, Length - 1) calls drop the trailing comma
        ' each loop pass leaves behind.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1), "?")
        ' The command is returned without being run. The base class runs it, and the Insert method
        ' below then reads the key back from the info.
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert, with the key last. The statement
    ''' text comes from GetSQLUpdate working over cmd.Parameters, so the parameter names must
    ''' match the column names.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Built fresh on each call, like the insert command, so no state is shared between
        ' updates.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The same parameter order as the insert, with the key appended last.
        CreateParameters(cmd)
        ' GetSQLUpdate receives this command's own parameter collection, so a parameter added in
        ' CreateParameters also reaches the update text.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is bound. The output of CriaDeclaracaoParametros goes in front of
    ''' the DELETE text, and the condition from GetWherePrimaryKey follows WHERE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' Only the key parameter is appended. The other columns play no part in a delete.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_RatDecTerc)
        ' This overload of CriaDeclaracaoParametros takes the command, while LoadByPrimaryKey
        ' passes a ListDictionary. In both cases the result goes ahead of the statement text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' &= appends to the prefix already in CommandText instead of replacing it. A plain = would
        ' discard that prefix.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Each Parameters property builds a new object when read. Every call here therefore fills cmd
    ''' with parameter objects that no other command built by these methods holds.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Empresa is appended first, so its column opens the INSERT list and it takes the first
        ' "?" marker.
        cmd.Parameters.Append(Parameters.Empresa_RatDecTerc)
        cmd.Parameters.Append(Parameters.Obra_RatDecTerc)
        cmd.Parameters.Append(Parameters.NumCapRH_RatDecTerc)
        cmd.Parameters.Append(Parameters.DataFolha_RatDecTerc)
        cmd.Parameters.Append(Parameters.TipoProcesso_RatDecTerc)
        cmd.Parameters.Append(Parameters.NumProc_RatDecTerc)
        cmd.Parameters.Append(Parameters.ValorProcesso_RatDecTerc)
        cmd.Parameters.Append(Parameters.Porcentual_RatDecTerc)
        cmd.Parameters.Append(Parameters.DataPrevistaPgto_RatDecTerc)
        cmd.Parameters.Append(Parameters.DataPgto_RatDecTerc)
        cmd.Parameters.Append(Parameters.ChequeNominal_RatDecTerc)
        cmd.Parameters.Append(Parameters.CodTv_RatDecTerc)
        cmd.Parameters.Append(Parameters.ValorTribInss_RatDecTerc)
        cmd.Parameters.Append(Parameters.ValorTribIrrf_RatDecTerc)
        cmd.Parameters.Append(Parameters.ValorTribFGTS_RatDecTerc)
        cmd.Parameters.Append(Parameters.ValorFGTS_RatDecTerc)
        cmd.Parameters.Append(Parameters.CodPesFav_RatDecTerc)
        cmd.Parameters.Append(Parameters.ValorDepFPAS_RatDecTerc)
        ' Num_RatDecTerc must stay the last parameter appended. The insert text puts its "?"
        ' after every VALUES marker, and with positional binding a move would hand the key to
        ' a data column's placeholder. The order of the other appends also sets the column
        ' order of the INSERT list, because GetInsertCommand builds that list by walking this
        ' collection. Update uses the same order.
        cmd.Parameters.Append(Parameters.Num_RatDecTerc)
    End Sub

    ''' <summary>
    ''' The key and the identity name the same single column. GetInsertCommand depends on this:
    ''' it leaves that column out of the INSERT list and reads it back as output.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new one-element array is built on every call, so a caller that changes the returned
        ' array does not affect later calls.
        Return New String() {"Num_RatDecTerc"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' GetInsertCommand skips the key by its parameter name, not by this value. This name and
        ' Parameters.Num_RatDecTerc must therefore be kept naming the same column by hand.
        Return "Num_RatDecTerc"
    End Function

    ''' <summary>
    ''' Moves the recordset cursor to a zero-based row position. Nothing is returned; the row is
    ''' then read through the normal properties.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' The two loops share i. Only the number of MoveNext calls matters, not the value i is
        ' left with.
        Dim i As Integer
        ' When Index is at or beyond RowCount, the cursor rewinds and then MoveNext is called
        ' RowCount - 1 times, which steps to the last row. With 5 rows and Index 9, the
        ' cursor ends on row 5.
        If Index >= MyBase.RowCount Then
            ' With RowCount 0, any Index of 0 or more lands here. Rewind runs, and the loop from 0
            ' to -2 makes no passes.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Index 0 and every negative Index rewind to the first row. -3, for example, positions
            ' on the first row rather than raising an error.
            MyBase.Rewind()
        Else
            ' Positioning always starts again from the first row, so the cost grows with
            ' Index. For example, Index 3 means three MoveNext calls and lands on the fourth
            ' row.
            MyBase.Rewind()
            ' The loop runs Index times, from 0 to Index - 1, and leaves the cursor on the row at
            ' zero-based position Index.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is registered with Query only when it is first created. Later accesses reuse
    ''' the same list, so joins added earlier stay in effect for every later load.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The check means SetJoins runs only on the first read of this property for a given
            ' entity.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Query receives the same object this property returns, so joins added through the
                ' returned proxy are the ones Query holds.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' This is the single place where checks for AddNew, Insert and Alter are gathered. The
    ''' bare Throw rethrows the same exception object with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRateioDecTercInfo As RateioDecTercInfo)
        Try
            ' Every check called here applies to AddNew, Insert and Alter at once, because all
            ' three go through this method.
            ValidaDadosNotNull(objRateioDecTercInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_RatDecTerc As Integer)
    End Sub

    ''' <summary>
    ''' Both DataFolha and DataPrevistaPgto are required for AddNew, Insert and Alter.
    ''' Date.Compare returns 0 only for an exact match, so a date is rejected only when it
    ''' equals this midnight literal. Any other day, or any time part, passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRateioDecTercInfo As RateioDecTercInfo)
        ' Collects the names of failing dates, each followed by a comma. It stays empty when both
        ' dates pass.
        Dim campos As String = ""
        Try
            ' The literal text is converted by CDate on every call rather than kept in a field, so
            ' each validation performs two conversions.
            If Date.Compare(objRateioDecTercInfo.DataFolha_RatDecTerc, CDate("#12:00:00 AM#")) = 0 Then
                campos &= "DataFolha_RatDecTerc,"
            End If
            ' Tested separately from the first check, so a missing DataFolha does not stop
            ' DataPrevistaPgto from being examined and named.
            If Date.Compare(objRateioDecTercInfo.DataPrevistaPgto_RatDecTerc, CDate("#12:00:00 AM#")) = 0 Then
                campos &= "DataPrevistaPgto_RatDecTerc,"
            End If
            ' Every missing name is gathered before throwing, so one exception lists all of
            ' them. With both dates missing, the list is
            ' "DataFolha_RatDecTerc,DataPrevistaPgto_RatDecTerc,", trailing comma included.
            If campos <> "" Then
                ' campos is passed as the second argument, and the first argument is empty text.
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into this entity's recordset. Validation runs first, so an info
    ''' missing DataFolha or DataPrevistaPgto leaves the recordset untouched. When rows are
    ''' already loaded, the info's key is searched first, and a new row is added only if the
    ''' search ends at EOF. Otherwise the assignments below overwrite the row that was found.
    ''' With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRateioDecTercInfo As RateioDecTercInfo)
        ' Every exception raised inside is rethrown unchanged. Assignments that already ran on the
        ' current row before a failure are left as they are.
        Try
            ValidaDados(objRateioDecTercInfo)
            ' RowCount decides between searching first and adding directly. With 0 rows,
            ' FindByPrimaryKey is never called.
            If MyBase.RowCount <> 0 Then
                ' The EOF test on DefaultView right after this search decides whether the key
                ' already exists locally. The assignments that follow write to the current
                ' row.
                MyBase.FindByPrimaryKey(objRateioDecTercInfo)
                ' CType requires DefaultView to hold an ADO RecordsetClass. EOF right after the
                ' search means that no loaded row carries the info's key.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Calls MyBase.AddNew, not Me.AddNew, so this class's parameterless override
                    ' is bypassed.
                    MyBase.AddNew()
                End If
            Else
                ' No search is made on this path. An info whose key already exists in the database
                ' still gets a new local row.
                MyBase.AddNew()
            End If

            ' Num_RatDecTerc is never copied from the info. On a new row the database assigns
            ' it as the identity, and a found row was located by that same key.
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().Empresa_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().Empresa_RatDecTerc)
            Else
                ' Assigned through the typed property, which writes into the current row: either
                ' the new one or the one the search found.
                Me.Empresa_RatDecTerc = objRateioDecTercInfo.Empresa_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().Obra_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().Obra_RatDecTerc)
            Else
                Me.Obra_RatDecTerc = objRateioDecTercInfo.Obra_RatDecTerc
            End If
            ' NumCapRH, DataFolha, TipoProcesso, ValorProcesso, Porcentual, DataPrevistaPgto
            ' and ValorDepFPAS are copied through the typed properties without an IsColumnNull
            ' check, so a null in the info is not carried over as null for them. Every other
            ' column keeps null as null.
            Me.NumCapRH_RatDecTerc = objRateioDecTercInfo.NumCapRH_RatDecTerc
            ' Validation has already run, so this value is known not to equal the literal
            ' ValidaDadosNotNull rejects.
            Me.DataFolha_RatDecTerc = objRateioDecTercInfo.DataFolha_RatDecTerc
            ' The info's Boolean has no null state through this property, so the bit is written as
            ' False or True every time.
            Me.TipoProcesso_RatDecTerc = objRateioDecTercInfo.TipoProcesso_RatDecTerc
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().NumProc_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().NumProc_RatDecTerc)
            Else
                Me.NumProc_RatDecTerc = objRateioDecTercInfo.NumProc_RatDecTerc
            End If
            Me.ValorProcesso_RatDecTerc = objRateioDecTercInfo.ValorProcesso_RatDecTerc
            Me.Porcentual_RatDecTerc = objRateioDecTercInfo.Porcentual_RatDecTerc
            ' The second date validated above. It is copied with no null check, like DataFolha.
            Me.DataPrevistaPgto_RatDecTerc = objRateioDecTercInfo.DataPrevistaPgto_RatDecTerc
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().DataPgto_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().DataPgto_RatDecTerc)
            Else
                Me.DataPgto_RatDecTerc = objRateioDecTercInfo.DataPgto_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().ChequeNominal_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().ChequeNominal_RatDecTerc)
            Else
                Me.ChequeNominal_RatDecTerc = objRateioDecTercInfo.ChequeNominal_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().CodTv_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().CodTv_RatDecTerc)
            Else
                Me.CodTv_RatDecTerc = objRateioDecTercInfo.CodTv_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().ValorTribInss_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().ValorTribInss_RatDecTerc)
            Else
                Me.ValorTribInss_RatDecTerc = objRateioDecTercInfo.ValorTribInss_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().ValorTribIrrf_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().ValorTribIrrf_RatDecTerc)
            Else
                Me.ValorTribIrrf_RatDecTerc = objRateioDecTercInfo.ValorTribIrrf_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().ValorTribFGTS_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().ValorTribFGTS_RatDecTerc)
            Else
                Me.ValorTribFGTS_RatDecTerc = objRateioDecTercInfo.ValorTribFGTS_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().ValorFGTS_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().ValorFGTS_RatDecTerc)
            Else
                Me.ValorFGTS_RatDecTerc = objRateioDecTercInfo.ValorFGTS_RatDecTerc
            End If
            If objRateioDecTercInfo.IsColumnNull(objRateioDecTercInfo.ColumnNames().CodPesFav_RatDecTerc) Then
                MyBase.SetColumnNull(objRateioDecTercInfo.ColumnNames().CodPesFav_RatDecTerc)
            Else
                Me.CodPesFav_RatDecTerc = objRateioDecTercInfo.CodPesFav_RatDecTerc
            End If
            ' The last column copied. The row is left current, and nothing in this method saves it
            ' to the database.
            Me.ValorDepFPAS_RatDecTerc = objRateioDecTercInfo.ValorDepFPAS_RatDecTerc
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then lets the base class run the insert command built by GetInsertCommand.
    ''' The value returned is the info's Num_RatDecTerc read after MyBase.Insert, so a key
    ''' stored there by the base call reaches the caller.
    ''' </summary>
    Public Overloads Function Insert(ByVal objRateioDecTercInfo As RateioDecTercInfo) As Integer
        ' ValidaDados throws before the base Insert is reached when either required date is
        ' missing.
        Try
            ValidaDados(objRateioDecTercInfo)
            ' Receives the caller's info object, and the return statement below reads the key from
            ' that same object.
            MyBase.Insert(objRateioDecTercInfo)
            ' If the base call does not write a new key into the info, this returns whatever key
            ' the info already held.
            Return objRateioDecTercInfo.Num_RatDecTerc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates are held to the same two required dates as inserts.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRateioDecTercInfo As RateioDecTercInfo)
        Try
            ' Uses the same validation as Insert, so an update through this method cannot set
            ' either required date to the rejected value.
            ValidaDados(objRateioDecTercInfo)
            MyBase.Alter(objRateioDecTercInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the key is filled in on the temporary info. That is enough because the delete
    ''' command binds Num_RatDecTerc alone.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_RatDecTerc As Integer)
        Try
            ' Runs with the bare key before any info is built.
            ValidaDELETE(Num_RatDecTerc)
            ' A throwaway info holding only the key. Every other field keeps whatever a new
            ' RateioDecTercInfo starts with.
            Dim objRateioDecTercInfo As New RateioDecTercInfo
            objRateioDecTercInfo.Num_RatDecTerc = Num_RatDecTerc
            ' Calls the info overload below, so keys deleted this way also have their loaded row
            ' removed from the local recordset.
            Delete(objRateioDecTercInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The row is deleted in the database first. Then the same row is removed from the loaded
    ''' recordset, so the local data no longer shows it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRateioDecTercInfo As RateioDecTercInfo)
        Try
            ' When the key overload was the caller, this runs a second time on the same key,
            ' because that overload calls this one.
            ValidaDELETE(objRateioDecTercInfo.Num_RatDecTerc)
            ' The database delete runs before the local recordset is touched. If it throws, the
            ' local row stays in place.
            MyBase.Delete(objRateioDecTercInfo)
            ' With nothing loaded there is no local copy to remove, so the lookup is skipped.
            If MyBase.RowCount <> 0 Then
                ' The key search below changes the current position and filter. Saving them
                ' here and restoring them afterwards lets a caller that is walking the
                ' recordset continue where it was. Restoration happens whether or not a match
                ' is found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objChave As New RateioDecTercInfo
                ' A fresh info holding only the key is used for the search, so the lookup
                ' depends on nothing else in the caller's object.
                objChave.Num_RatDecTerc = objRateioDecTercInfo.Num_RatDecTerc
                ' This search moves the cursor, which is why the position and filter were saved
                ' just before it.
                MyBase.FindByPrimaryKey(objChave)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits the removal to the row the search landed on, not
                    ' to every row under the current filter.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' This is also limited to the current row, the one just removed.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Puts back the position and filter saved by ArmazenarPosicaoEFiltro and pairs
                ' with that call on this path.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a detached info from the current row, using the same set of null-checked columns
    ''' as AddNew. An info returned here and passed to AddNew therefore round-trips those
    ''' columns, nulls included.
    ''' </summary>
    Public Function GetInfoData() As RateioDecTercInfo
        ' Created before the row test, so the caller receives an info object even when there is no
        ' current row.
        Dim objRateioDecTercInfo As New RateioDecTercInfo
        ' This test fails when the recordset is at BOF or EOF, which ADO reports when there is
        ' no current row; then a blank info is returned. That includes a non-empty recordset
        ' whose cursor has moved past the last row.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' The key is copied with no null check, whatever the other columns hold.
            objRateioDecTercInfo.Num_RatDecTerc = Me.Num_RatDecTerc
            ' When a column is null, the info's field is simply not assigned.
            If Not MyBase.IsColumnNull("Empresa_RatDecTerc") Then
                objRateioDecTercInfo.Empresa_RatDecTerc = Me.Empresa_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("Obra_RatDecTerc") Then
                objRateioDecTercInfo.Obra_RatDecTerc = Me.Obra_RatDecTerc
            End If
            ' These columns are read without a null check, matching the unchecked copies in
            ' AddNew.
            objRateioDecTercInfo.NumCapRH_RatDecTerc = Me.NumCapRH_RatDecTerc
            ' Read through the typed getter. What a null date yields here is decided by
            ' GetDateTime.
            objRateioDecTercInfo.DataFolha_RatDecTerc = Me.DataFolha_RatDecTerc
            objRateioDecTercInfo.TipoProcesso_RatDecTerc = Me.TipoProcesso_RatDecTerc
            If Not MyBase.IsColumnNull("NumProc_RatDecTerc") Then
                objRateioDecTercInfo.NumProc_RatDecTerc = Me.NumProc_RatDecTerc
            End If
            objRateioDecTercInfo.ValorProcesso_RatDecTerc = Me.ValorProcesso_RatDecTerc
            objRateioDecTercInfo.Porcentual_RatDecTerc = Me.Porcentual_RatDecTerc
            objRateioDecTercInfo.DataPrevistaPgto_RatDecTerc = Me.DataPrevistaPgto_RatDecTerc
            If Not MyBase.IsColumnNull("DataPgto_RatDecTerc") Then
                objRateioDecTercInfo.DataPgto_RatDecTerc = Me.DataPgto_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("ChequeNominal_RatDecTerc") Then
                objRateioDecTercInfo.ChequeNominal_RatDecTerc = Me.ChequeNominal_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("CodTv_RatDecTerc") Then
                objRateioDecTercInfo.CodTv_RatDecTerc = Me.CodTv_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("ValorTribInss_RatDecTerc") Then
                objRateioDecTercInfo.ValorTribInss_RatDecTerc = Me.ValorTribInss_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("ValorTribIrrf_RatDecTerc") Then
                objRateioDecTercInfo.ValorTribIrrf_RatDecTerc = Me.ValorTribIrrf_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("ValorTribFGTS_RatDecTerc") Then
                objRateioDecTercInfo.ValorTribFGTS_RatDecTerc = Me.ValorTribFGTS_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("ValorFGTS_RatDecTerc") Then
                objRateioDecTercInfo.ValorFGTS_RatDecTerc = Me.ValorFGTS_RatDecTerc
            End If
            If Not MyBase.IsColumnNull("CodPesFav_RatDecTerc") Then
                objRateioDecTercInfo.CodPesFav_RatDecTerc = Me.CodPesFav_RatDecTerc
            End If
            ' Copied with no null check, matching the unconditional copy of this column in AddNew.
            objRateioDecTercInfo.ValorDepFPAS_RatDecTerc = Me.ValorDepFPAS_RatDecTerc
        End If
        ' Returns either a filled info or the blank one built at the top, never Nothing.
        Return objRateioDecTercInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every access; nothing is cached in this
    ''' class. Names keep the "@" prefix, and GetInsertCommand and AddJoinCondition strip it to
    ''' get column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Int with size 0, as for every fixed-size SqlDbType here. Only the VarChar columns pass a
        ''' non-zero size.
        ''' </summary>
        Public Shared ReadOnly Property Num_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_RatDecTerc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_RatDecTerc() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of the Empresa property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RatDecTerc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_RatDecTerc() As UAUADODB.Parameter
            Get
                ' Declared size 5, the same as CodTv. ChequeNominal uses 150.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_RatDecTerc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumCapRH_RatDecTerc() As UAUADODB.Parameter
            Get
                ' Declared like the key, as Int with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RatDecTerc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFolha_RatDecTerc() As UAUADODB.Parameter
            Get
                ' DateTime parameters back all three date properties.
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_RatDecTerc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoProcesso_RatDecTerc() As UAUADODB.Parameter
            Get
                ' Bit matches the Boolean property TipoProcesso_RatDecTerc.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProcesso_RatDecTerc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RatDecTerc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorProcesso_RatDecTerc() As UAUADODB.Parameter
            Get
                ' Amounts are declared with DataTypeEnum.adDouble, while the other columns use
                ' SqlDbType values. CriaADODBAParameter is called with both kinds.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorProcesso_RatDecTerc", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property Porcentual_RatDecTerc() As UAUADODB.Parameter
            Get
                ' Porcentual is declared with 8 and 5, where the other amounts use 18 and 6.
                ' Keep it in step with the column definition if the table changes.
                Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_RatDecTerc", DataTypeEnum.adDouble, 8, CShort(5))
            End Get
        End Property

        Public Shared ReadOnly Property DataPrevistaPgto_RatDecTerc() As UAUADODB.Parameter
            Get
                ' The same declaration as the other two date parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_RatDecTerc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataPgto_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_RatDecTerc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ChequeNominal_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_RatDecTerc", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property CodTv_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTv_RatDecTerc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTribInss_RatDecTerc() As UAUADODB.Parameter
            Get
                ' The same type and size arguments as ValorProcesso. Changing one amount's
                ' declaration does not change the others.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInss_RatDecTerc", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property ValorTribIrrf_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrf_RatDecTerc", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property ValorTribFGTS_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribFGTS_RatDecTerc", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property ValorFGTS_RatDecTerc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTS_RatDecTerc", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property CodPesFav_RatDecTerc() As UAUADODB.Parameter
            Get
                ' Int with size 0, like NumCapRH and NumProc.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesFav_RatDecTerc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDepFPAS_RatDecTerc() As UAUADODB.Parameter
            Get
                ' Declared with the same arguments as the other amounts, apart from Porcentual.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDepFPAS_RatDecTerc", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' This is the COM-facing twin of ColumnNames, exposed through properties and returned by
    ''' ColumnNamesCOM. Its strings must stay identical to the constants in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class RateioDecTercColumnNames

        ''' <summary>
        ''' A public parameterless constructor, which COM clients need in order to create the
        ''' object. ComClass exposes its public members to them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_RatDecTerc() As String
            Get
                ' Each property returns a fixed string equal to the matching ColumnNames constant.
                Return "Num_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property Empresa_RatDecTerc() As String
            Get
                Return "Empresa_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property Obra_RatDecTerc() As String
            Get
                Return "Obra_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RatDecTerc() As String
            Get
                Return "NumCapRH_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property DataFolha_RatDecTerc() As String
            Get
                Return "DataFolha_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property TipoProcesso_RatDecTerc() As String
            Get
                Return "TipoProcesso_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property NumProc_RatDecTerc() As String
            Get
                Return "NumProc_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property ValorProcesso_RatDecTerc() As String
            Get
                Return "ValorProcesso_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property Porcentual_RatDecTerc() As String
            Get
                Return "Porcentual_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_RatDecTerc() As String
            Get
                Return "DataPrevistaPgto_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property DataPgto_RatDecTerc() As String
            Get
                Return "DataPgto_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_RatDecTerc() As String
            Get
                Return "ChequeNominal_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property CodTv_RatDecTerc() As String
            Get
                Return "CodTv_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property ValorTribInss_RatDecTerc() As String
            Get
                Return "ValorTribInss_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_RatDecTerc() As String
            Get
                Return "ValorTribIrrf_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTS_RatDecTerc() As String
            Get
                Return "ValorTribFGTS_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property ValorFGTS_RatDecTerc() As String
            Get
                Return "ValorFGTS_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property CodPesFav_RatDecTerc() As String
            Get
                Return "CodPesFav_RatDecTerc"
            End Get
        End Property

        Public ReadOnly Property ValorDepFPAS_RatDecTerc() As String
            Get
                Return "ValorDepFPAS_RatDecTerc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys used by WhereParameter, AggregateParameter and
    ''' JoinCondition. Each must equal the table column and the matching Parameters name without
    ''' "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are compiled into the code that uses them. A change here reaches other
        ''' assemblies only after they are rebuilt.
        ''' </summary>
        Public Const Num_RatDecTerc As String = "Num_RatDecTerc"
        Public Const Empresa_RatDecTerc As String = "Empresa_RatDecTerc"
        Public Const Obra_RatDecTerc As String = "Obra_RatDecTerc"
        Public Const NumCapRH_RatDecTerc As String = "NumCapRH_RatDecTerc"
        Public Const DataFolha_RatDecTerc As String = "DataFolha_RatDecTerc"
        Public Const TipoProcesso_RatDecTerc As String = "TipoProcesso_RatDecTerc"
        Public Const NumProc_RatDecTerc As String = "NumProc_RatDecTerc"
        Public Const ValorProcesso_RatDecTerc As String = "ValorProcesso_RatDecTerc"
        Public Const Porcentual_RatDecTerc As String = "Porcentual_RatDecTerc"
        Public Const DataPrevistaPgto_RatDecTerc As String = "DataPrevistaPgto_RatDecTerc"
        Public Const DataPgto_RatDecTerc As String = "DataPgto_RatDecTerc"
        Public Const ChequeNominal_RatDecTerc As String = "ChequeNominal_RatDecTerc"
        Public Const CodTv_RatDecTerc As String = "CodTv_RatDecTerc"
        Public Const ValorTribInss_RatDecTerc As String = "ValorTribInss_RatDecTerc"
        Public Const ValorTribIrrf_RatDecTerc As String = "ValorTribIrrf_RatDecTerc"
        Public Const ValorTribFGTS_RatDecTerc As String = "ValorTribFGTS_RatDecTerc"
        Public Const ValorFGTS_RatDecTerc As String = "ValorFGTS_RatDecTerc"
        Public Const CodPesFav_RatDecTerc As String = "CodPesFav_RatDecTerc"
        Public Const ValorDepFPAS_RatDecTerc As String = "ValorDepFPAS_RatDecTerc"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name by every
    ''' typed property.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing and is read by its typed property as the first argument to
        ''' GetField.
        ''' </summary>
        Public Property Num_RatDecTerc() As UAUADODB.Field
        Public Property Empresa_RatDecTerc() As UAUADODB.Field
        Public Property Obra_RatDecTerc() As UAUADODB.Field
        Public Property NumCapRH_RatDecTerc() As UAUADODB.Field
        Public Property DataFolha_RatDecTerc() As UAUADODB.Field
        Public Property TipoProcesso_RatDecTerc() As UAUADODB.Field
        Public Property NumProc_RatDecTerc() As UAUADODB.Field
        Public Property ValorProcesso_RatDecTerc() As UAUADODB.Field
        Public Property Porcentual_RatDecTerc() As UAUADODB.Field
        Public Property DataPrevistaPgto_RatDecTerc() As UAUADODB.Field
        Public Property DataPgto_RatDecTerc() As UAUADODB.Field
        Public Property ChequeNominal_RatDecTerc() As UAUADODB.Field
        Public Property CodTv_RatDecTerc() As UAUADODB.Field
        Public Property ValorTribInss_RatDecTerc() As UAUADODB.Field
        Public Property ValorTribIrrf_RatDecTerc() As UAUADODB.Field
        Public Property ValorTribFGTS_RatDecTerc() As UAUADODB.Field
        Public Property ValorFGTS_RatDecTerc() As UAUADODB.Field
        Public Property CodPesFav_RatDecTerc() As UAUADODB.Field
        Public Property ValorDepFPAS_RatDecTerc() As UAUADODB.Field
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for this table on the owning entity's Query, one property per
    ''' column. Every condition starts with Operand.Equal.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Stores the owning entity. Every condition added later goes to entity.Query with
        ''' entity.QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, created on first read. It keeps no cache of its own.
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
        ''' Uncached access to conditions: each property read registers a new condition on
        ''' Query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the clause only to reach its owning entity's Query and QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading this twice adds two conditions on the same column, for example a lower
            ''' and an upper bound. Use the cached property on WhereClause when one condition
            ''' per column is wanted.
            ''' </summary>
            Public ReadOnly Property Num_RatDecTerc() As WhereParameter
                Get
                    ' The column key comes from ColumnNames and the parameter from a fresh
                    ' Parameters object, so each condition owns its own parameter object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RatDecTerc, Parameters.Num_RatDecTerc, WhereParameter.Operand.Equal)
                    ' Registered before it is returned. Merely reading the property adds a
                    ' condition, even if the caller sets nothing on it.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RatDecTerc, Parameters.Empresa_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RatDecTerc() As WhereParameter
                Get
                    ' The parameter keeps the VarChar size declared in Parameters for this text
                    ' column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RatDecTerc, Parameters.Obra_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RatDecTerc, Parameters.NumCapRH_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_RatDecTerc, Parameters.DataFolha_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProcesso_RatDecTerc, Parameters.TipoProcesso_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_RatDecTerc, Parameters.NumProc_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorProcesso_RatDecTerc, Parameters.ValorProcesso_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Porcentual_RatDecTerc, Parameters.Porcentual_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevistaPgto_RatDecTerc, Parameters.DataPrevistaPgto_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_RatDecTerc, Parameters.DataPgto_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChequeNominal_RatDecTerc, Parameters.ChequeNominal_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTv_RatDecTerc, Parameters.CodTv_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInss_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribInss_RatDecTerc, Parameters.ValorTribInss_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrf_RatDecTerc, Parameters.ValorTribIrrf_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTS_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribFGTS_RatDecTerc, Parameters.ValorTribFGTS_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFGTS_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFGTS_RatDecTerc, Parameters.ValorFGTS_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesFav_RatDecTerc, Parameters.CodPesFav_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDepFPAS_RatDecTerc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDepFPAS_RatDecTerc, Parameters.ValorDepFPAS_RatDecTerc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause this tear-off was built from, fixed at construction.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first access registers a condition through the tear-off and keeps it. Later
        ''' accesses return that same object and register nothing more, so setting its value
        ''' twice changes one condition instead of adding another.
        ''' </summary>
        Public ReadOnly Property Num_RatDecTerc() As WhereParameter
            Get
                ' Filled from the tear-off, so the first read both registers the condition on
                ' Query and remembers it.
                If _Num_RatDecTerc_W Is Nothing Then
                    _Num_RatDecTerc_W = TearOff.Num_RatDecTerc
                End If
                Return _Num_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_RatDecTerc() As WhereParameter
            Get
                If _Empresa_RatDecTerc_W Is Nothing Then
                    _Empresa_RatDecTerc_W = TearOff.Empresa_RatDecTerc
                End If
                Return _Empresa_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property Obra_RatDecTerc() As WhereParameter
            Get
                If _Obra_RatDecTerc_W Is Nothing Then
                    _Obra_RatDecTerc_W = TearOff.Obra_RatDecTerc
                End If
                Return _Obra_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RatDecTerc() As WhereParameter
            Get
                If _NumCapRH_RatDecTerc_W Is Nothing Then
                    _NumCapRH_RatDecTerc_W = TearOff.NumCapRH_RatDecTerc
                End If
                Return _NumCapRH_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property DataFolha_RatDecTerc() As WhereParameter
            Get
                If _DataFolha_RatDecTerc_W Is Nothing Then
                    _DataFolha_RatDecTerc_W = TearOff.DataFolha_RatDecTerc
                End If
                Return _DataFolha_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property TipoProcesso_RatDecTerc() As WhereParameter
            Get
                If _TipoProcesso_RatDecTerc_W Is Nothing Then
                    _TipoProcesso_RatDecTerc_W = TearOff.TipoProcesso_RatDecTerc
                End If
                Return _TipoProcesso_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property NumProc_RatDecTerc() As WhereParameter
            Get
                If _NumProc_RatDecTerc_W Is Nothing Then
                    _NumProc_RatDecTerc_W = TearOff.NumProc_RatDecTerc
                End If
                Return _NumProc_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorProcesso_RatDecTerc() As WhereParameter
            Get
                If _ValorProcesso_RatDecTerc_W Is Nothing Then
                    _ValorProcesso_RatDecTerc_W = TearOff.ValorProcesso_RatDecTerc
                End If
                Return _ValorProcesso_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property Porcentual_RatDecTerc() As WhereParameter
            Get
                If _Porcentual_RatDecTerc_W Is Nothing Then
                    _Porcentual_RatDecTerc_W = TearOff.Porcentual_RatDecTerc
                End If
                Return _Porcentual_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_RatDecTerc() As WhereParameter
            Get
                If _DataPrevistaPgto_RatDecTerc_W Is Nothing Then
                    _DataPrevistaPgto_RatDecTerc_W = TearOff.DataPrevistaPgto_RatDecTerc
                End If
                Return _DataPrevistaPgto_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property DataPgto_RatDecTerc() As WhereParameter
            Get
                If _DataPgto_RatDecTerc_W Is Nothing Then
                    _DataPgto_RatDecTerc_W = TearOff.DataPgto_RatDecTerc
                End If
                Return _DataPgto_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_RatDecTerc() As WhereParameter
            Get
                If _ChequeNominal_RatDecTerc_W Is Nothing Then
                    _ChequeNominal_RatDecTerc_W = TearOff.ChequeNominal_RatDecTerc
                End If
                Return _ChequeNominal_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property CodTv_RatDecTerc() As WhereParameter
            Get
                If _CodTv_RatDecTerc_W Is Nothing Then
                    _CodTv_RatDecTerc_W = TearOff.CodTv_RatDecTerc
                End If
                Return _CodTv_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorTribInss_RatDecTerc() As WhereParameter
            Get
                If _ValorTribInss_RatDecTerc_W Is Nothing Then
                    _ValorTribInss_RatDecTerc_W = TearOff.ValorTribInss_RatDecTerc
                End If
                Return _ValorTribInss_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_RatDecTerc() As WhereParameter
            Get
                If _ValorTribIrrf_RatDecTerc_W Is Nothing Then
                    _ValorTribIrrf_RatDecTerc_W = TearOff.ValorTribIrrf_RatDecTerc
                End If
                Return _ValorTribIrrf_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTS_RatDecTerc() As WhereParameter
            Get
                If _ValorTribFGTS_RatDecTerc_W Is Nothing Then
                    _ValorTribFGTS_RatDecTerc_W = TearOff.ValorTribFGTS_RatDecTerc
                End If
                Return _ValorTribFGTS_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTS_RatDecTerc() As WhereParameter
            Get
                If _ValorFGTS_RatDecTerc_W Is Nothing Then
                    _ValorFGTS_RatDecTerc_W = TearOff.ValorFGTS_RatDecTerc
                End If
                Return _ValorFGTS_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property CodPesFav_RatDecTerc() As WhereParameter
            Get
                If _CodPesFav_RatDecTerc_W Is Nothing Then
                    _CodPesFav_RatDecTerc_W = TearOff.CodPesFav_RatDecTerc
                End If
                Return _CodPesFav_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorDepFPAS_RatDecTerc() As WhereParameter
            Get
                If _ValorDepFPAS_RatDecTerc_W Is Nothing Then
                    _ValorDepFPAS_RatDecTerc_W = TearOff.ValorDepFPAS_RatDecTerc
                End If
                Return _ValorDepFPAS_RatDecTerc_W
            End Get
        End Property

        ''' <summary>
        ''' Each field holds the condition returned by the first read of its property.
        ''' WhereClauseReset sets all of them back to Nothing.
        ''' </summary>
        Private _Num_RatDecTerc_W As WhereParameter = Nothing
        Private _Empresa_RatDecTerc_W As WhereParameter = Nothing
        Private _Obra_RatDecTerc_W As WhereParameter = Nothing
        Private _NumCapRH_RatDecTerc_W As WhereParameter = Nothing
        Private _DataFolha_RatDecTerc_W As WhereParameter = Nothing
        Private _TipoProcesso_RatDecTerc_W As WhereParameter = Nothing
        Private _NumProc_RatDecTerc_W As WhereParameter = Nothing
        Private _ValorProcesso_RatDecTerc_W As WhereParameter = Nothing
        Private _Porcentual_RatDecTerc_W As WhereParameter = Nothing
        Private _DataPrevistaPgto_RatDecTerc_W As WhereParameter = Nothing
        Private _DataPgto_RatDecTerc_W As WhereParameter = Nothing
        Private _ChequeNominal_RatDecTerc_W As WhereParameter = Nothing
        Private _CodTv_RatDecTerc_W As WhereParameter = Nothing
        Private _ValorTribInss_RatDecTerc_W As WhereParameter = Nothing
        Private _ValorTribIrrf_RatDecTerc_W As WhereParameter = Nothing
        Private _ValorTribFGTS_RatDecTerc_W As WhereParameter = Nothing
        Private _ValorFGTS_RatDecTerc_W As WhereParameter = Nothing
        Private _CodPesFav_RatDecTerc_W As WhereParameter = Nothing
        Private _ValorDepFPAS_RatDecTerc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached parameters are cleared and also flushed from Query; the two must happen
        ''' together. Clearing only the cache would let the next access register a second
        ''' condition while the old one still applied. Flushing only Query would leave cached
        ''' objects that no longer take part in the query.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Num_RatDecTerc_W = Nothing
            _Empresa_RatDecTerc_W = Nothing
            _Obra_RatDecTerc_W = Nothing
            _NumCapRH_RatDecTerc_W = Nothing
            _DataFolha_RatDecTerc_W = Nothing
            _TipoProcesso_RatDecTerc_W = Nothing
            _NumProc_RatDecTerc_W = Nothing
            _ValorProcesso_RatDecTerc_W = Nothing
            _Porcentual_RatDecTerc_W = Nothing
            _DataPrevistaPgto_RatDecTerc_W = Nothing
            _DataPgto_RatDecTerc_W = Nothing
            _ChequeNominal_RatDecTerc_W = Nothing
            _CodTv_RatDecTerc_W = Nothing
            _ValorTribInss_RatDecTerc_W = Nothing
            _ValorTribIrrf_RatDecTerc_W = Nothing
            _ValorTribFGTS_RatDecTerc_W = Nothing
            _ValorFGTS_RatDecTerc_W = Nothing
            _CodPesFav_RatDecTerc_W = Nothing
            _ValorDepFPAS_RatDecTerc_W = Nothing
            ' Conditions added through the tear-off are flushed too, because they were
            ' registered on the same Query.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' The owning entity, fixed by the constructor and used to reach Query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created lazily by the TearOff property.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, for aggregate columns registered on the owning entity's
    ''' Query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the owning entity, whose Query receives every aggregate.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused. It keeps no cache of its own.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Built by AggregateClause.TearOff. It holds that clause in order to reach the entity's
        ''' Query.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read adds a new aggregate parameter, so two reads give two aggregates on
            ''' this column.
            ''' </summary>
            Public ReadOnly Property Num_RatDecTerc() As AggregateParameter
                Get
                    ' The local is named where but holds an aggregate. Unlike where conditions, it
                    ' is added without the QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RatDecTerc, Parameters.Num_RatDecTerc)
                    ' Registered on Query as soon as the property is read, before the caller sets
                    ' anything on it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RatDecTerc, Parameters.Empresa_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RatDecTerc, Parameters.Obra_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RatDecTerc, Parameters.NumCapRH_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_RatDecTerc, Parameters.DataFolha_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProcesso_RatDecTerc, Parameters.TipoProcesso_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RatDecTerc, Parameters.NumProc_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorProcesso_RatDecTerc, Parameters.ValorProcesso_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porcentual_RatDecTerc, Parameters.Porcentual_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevistaPgto_RatDecTerc, Parameters.DataPrevistaPgto_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_RatDecTerc, Parameters.DataPgto_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChequeNominal_RatDecTerc, Parameters.ChequeNominal_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_RatDecTerc, Parameters.CodTv_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInss_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInss_RatDecTerc, Parameters.ValorTribInss_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrf_RatDecTerc, Parameters.ValorTribIrrf_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTS_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribFGTS_RatDecTerc, Parameters.ValorTribFGTS_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFGTS_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTS_RatDecTerc, Parameters.ValorFGTS_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesFav_RatDecTerc, Parameters.CodPesFav_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDepFPAS_RatDecTerc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDepFPAS_RatDecTerc, Parameters.ValorDepFPAS_RatDecTerc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause this tear-off belongs to, fixed at construction.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read, so repeated reads refer to one aggregate until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_RatDecTerc() As AggregateParameter
            Get
                ' The first read fills the cache through the tear-off. Later reads return that
                ' object without adding another aggregate.
                If _Num_RatDecTerc_W Is Nothing Then
                    _Num_RatDecTerc_W = TearOff.Num_RatDecTerc
                End If
                Return _Num_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_RatDecTerc() As AggregateParameter
            Get
                If _Empresa_RatDecTerc_W Is Nothing Then
                    _Empresa_RatDecTerc_W = TearOff.Empresa_RatDecTerc
                End If
                Return _Empresa_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property Obra_RatDecTerc() As AggregateParameter
            Get
                If _Obra_RatDecTerc_W Is Nothing Then
                    _Obra_RatDecTerc_W = TearOff.Obra_RatDecTerc
                End If
                Return _Obra_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RatDecTerc() As AggregateParameter
            Get
                If _NumCapRH_RatDecTerc_W Is Nothing Then
                    _NumCapRH_RatDecTerc_W = TearOff.NumCapRH_RatDecTerc
                End If
                Return _NumCapRH_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property DataFolha_RatDecTerc() As AggregateParameter
            Get
                If _DataFolha_RatDecTerc_W Is Nothing Then
                    _DataFolha_RatDecTerc_W = TearOff.DataFolha_RatDecTerc
                End If
                Return _DataFolha_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property TipoProcesso_RatDecTerc() As AggregateParameter
            Get
                If _TipoProcesso_RatDecTerc_W Is Nothing Then
                    _TipoProcesso_RatDecTerc_W = TearOff.TipoProcesso_RatDecTerc
                End If
                Return _TipoProcesso_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property NumProc_RatDecTerc() As AggregateParameter
            Get
                If _NumProc_RatDecTerc_W Is Nothing Then
                    _NumProc_RatDecTerc_W = TearOff.NumProc_RatDecTerc
                End If
                Return _NumProc_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorProcesso_RatDecTerc() As AggregateParameter
            Get
                If _ValorProcesso_RatDecTerc_W Is Nothing Then
                    _ValorProcesso_RatDecTerc_W = TearOff.ValorProcesso_RatDecTerc
                End If
                Return _ValorProcesso_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property Porcentual_RatDecTerc() As AggregateParameter
            Get
                If _Porcentual_RatDecTerc_W Is Nothing Then
                    _Porcentual_RatDecTerc_W = TearOff.Porcentual_RatDecTerc
                End If
                Return _Porcentual_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_RatDecTerc() As AggregateParameter
            Get
                If _DataPrevistaPgto_RatDecTerc_W Is Nothing Then
                    _DataPrevistaPgto_RatDecTerc_W = TearOff.DataPrevistaPgto_RatDecTerc
                End If
                Return _DataPrevistaPgto_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property DataPgto_RatDecTerc() As AggregateParameter
            Get
                If _DataPgto_RatDecTerc_W Is Nothing Then
                    _DataPgto_RatDecTerc_W = TearOff.DataPgto_RatDecTerc
                End If
                Return _DataPgto_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_RatDecTerc() As AggregateParameter
            Get
                If _ChequeNominal_RatDecTerc_W Is Nothing Then
                    _ChequeNominal_RatDecTerc_W = TearOff.ChequeNominal_RatDecTerc
                End If
                Return _ChequeNominal_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property CodTv_RatDecTerc() As AggregateParameter
            Get
                If _CodTv_RatDecTerc_W Is Nothing Then
                    _CodTv_RatDecTerc_W = TearOff.CodTv_RatDecTerc
                End If
                Return _CodTv_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorTribInss_RatDecTerc() As AggregateParameter
            Get
                If _ValorTribInss_RatDecTerc_W Is Nothing Then
                    _ValorTribInss_RatDecTerc_W = TearOff.ValorTribInss_RatDecTerc
                End If
                Return _ValorTribInss_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_RatDecTerc() As AggregateParameter
            Get
                If _ValorTribIrrf_RatDecTerc_W Is Nothing Then
                    _ValorTribIrrf_RatDecTerc_W = TearOff.ValorTribIrrf_RatDecTerc
                End If
                Return _ValorTribIrrf_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTS_RatDecTerc() As AggregateParameter
            Get
                If _ValorTribFGTS_RatDecTerc_W Is Nothing Then
                    _ValorTribFGTS_RatDecTerc_W = TearOff.ValorTribFGTS_RatDecTerc
                End If
                Return _ValorTribFGTS_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTS_RatDecTerc() As AggregateParameter
            Get
                If _ValorFGTS_RatDecTerc_W Is Nothing Then
                    _ValorFGTS_RatDecTerc_W = TearOff.ValorFGTS_RatDecTerc
                End If
                Return _ValorFGTS_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property CodPesFav_RatDecTerc() As AggregateParameter
            Get
                If _CodPesFav_RatDecTerc_W Is Nothing Then
                    _CodPesFav_RatDecTerc_W = TearOff.CodPesFav_RatDecTerc
                End If
                Return _CodPesFav_RatDecTerc_W
            End Get
        End Property

        Public ReadOnly Property ValorDepFPAS_RatDecTerc() As AggregateParameter
            Get
                If _ValorDepFPAS_RatDecTerc_W Is Nothing Then
                    _ValorDepFPAS_RatDecTerc_W = TearOff.ValorDepFPAS_RatDecTerc
                End If
                Return _ValorDepFPAS_RatDecTerc_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per column. AggregateClauseReset sets each back to Nothing.
        ''' </summary>
        Private _Num_RatDecTerc_W As AggregateParameter = Nothing
        Private _Empresa_RatDecTerc_W As AggregateParameter = Nothing
        Private _Obra_RatDecTerc_W As AggregateParameter = Nothing
        Private _NumCapRH_RatDecTerc_W As AggregateParameter = Nothing
        Private _DataFolha_RatDecTerc_W As AggregateParameter = Nothing
        Private _TipoProcesso_RatDecTerc_W As AggregateParameter = Nothing
        Private _NumProc_RatDecTerc_W As AggregateParameter = Nothing
        Private _ValorProcesso_RatDecTerc_W As AggregateParameter = Nothing
        Private _Porcentual_RatDecTerc_W As AggregateParameter = Nothing
        Private _DataPrevistaPgto_RatDecTerc_W As AggregateParameter = Nothing
        Private _DataPgto_RatDecTerc_W As AggregateParameter = Nothing
        Private _ChequeNominal_RatDecTerc_W As AggregateParameter = Nothing
        Private _CodTv_RatDecTerc_W As AggregateParameter = Nothing
        Private _ValorTribInss_RatDecTerc_W As AggregateParameter = Nothing
        Private _ValorTribIrrf_RatDecTerc_W As AggregateParameter = Nothing
        Private _ValorTribFGTS_RatDecTerc_W As AggregateParameter = Nothing
        Private _ValorFGTS_RatDecTerc_W As AggregateParameter = Nothing
        Private _CodPesFav_RatDecTerc_W As AggregateParameter = Nothing
        Private _ValorDepFPAS_RatDecTerc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The cache and Query are cleared together, for the same reason as in
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Num_RatDecTerc_W = Nothing
            _Empresa_RatDecTerc_W = Nothing
            _Obra_RatDecTerc_W = Nothing
            _NumCapRH_RatDecTerc_W = Nothing
            _DataFolha_RatDecTerc_W = Nothing
            _TipoProcesso_RatDecTerc_W = Nothing
            _NumProc_RatDecTerc_W = Nothing
            _ValorProcesso_RatDecTerc_W = Nothing
            _Porcentual_RatDecTerc_W = Nothing
            _DataPrevistaPgto_RatDecTerc_W = Nothing
            _DataPgto_RatDecTerc_W = Nothing
            _ChequeNominal_RatDecTerc_W = Nothing
            _CodTv_RatDecTerc_W = Nothing
            _ValorTribInss_RatDecTerc_W = Nothing
            _ValorTribIrrf_RatDecTerc_W = Nothing
            _ValorTribFGTS_RatDecTerc_W = Nothing
            _ValorFGTS_RatDecTerc_W = Nothing
            _CodPesFav_RatDecTerc_W = Nothing
            _ValorDepFPAS_RatDecTerc_W = Nothing
            ' Flushes the aggregates on Query, including any added directly through the tear-off.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' The owning entity, fixed by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Conditions are stored in its JoinConditions
    ''' keyed by column name, so asking again for the same column returns the existing condition
    ''' instead of adding a second one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Conditions and result columns added through this wrapper go to the JoinParameter given
        ''' here.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one receives the JoinParameter itself
        ''' rather than the clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Passed straight to the JoinParameter. This wrapper keeps no list of result columns.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Also forwarded. Join conditions are not affected.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only a derived join clause can drop the conditions already gathered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The shared dictionary is cleared first, then the local cache, so neither refers to a
            ' condition the other has dropped.
            _joinparameter.JoinConditions.Clear()
            _Num_RatDecTerc_J = Nothing
            _Empresa_RatDecTerc_J = Nothing
            _Obra_RatDecTerc_J = Nothing
            _NumCapRH_RatDecTerc_J = Nothing
            _DataFolha_RatDecTerc_J = Nothing
            _TipoProcesso_RatDecTerc_J = Nothing
            _NumProc_RatDecTerc_J = Nothing
            _ValorProcesso_RatDecTerc_J = Nothing
            _Porcentual_RatDecTerc_J = Nothing
            _DataPrevistaPgto_RatDecTerc_J = Nothing
            _DataPgto_RatDecTerc_J = Nothing
            _ChequeNominal_RatDecTerc_J = Nothing
            _CodTv_RatDecTerc_J = Nothing
            _ValorTribInss_RatDecTerc_J = Nothing
            _ValorTribIrrf_RatDecTerc_J = Nothing
            _ValorTribFGTS_RatDecTerc_J = Nothing
            _ValorFGTS_RatDecTerc_J = Nothing
            _CodPesFav_RatDecTerc_J = Nothing
            _ValorDepFPAS_RatDecTerc_J = Nothing
        End Sub

        ''' <summary>
        ''' FromJoinClause chooses the key form. Nothing gives the bare column name, and anything
        ''' else gives the name qualified by that clause's joined alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _RateioDecTerc.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim Join As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' With Nothing and Parameters.Obra_RatDecTerc, ColumnName is Obra_RatDecTerc, the
                ' same key the tear-off property uses.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' For a FromJoinClause whose JoinedAlias is R, the key becomes
                ' [R].[Obra_RatDecTerc]. That differs from the bare key, so both can be stored
                ' side by side.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A repeated request for the same column returns the stored condition unchanged,
            ' so arguments given on the repeat call do not alter it.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Join = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' The last argument is Nothing here, while the tear-off properties pass
                ' "RateioDecTerc". The Operand argument is used only here, when the condition is
                ' created.
                Join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(Join)
            End If

            ' Either the condition already stored or the one just added to the JoinParameter.
            Return Join
        End Function

#Region "TearOff's"
        ''' <summary>
        ''' Gives one property per column. Each property returns the stored condition for that
        ''' column, creating and adding it on first use.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter whose dictionary every property below reads and fills.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The key is the bare column name, the same key AddJoinCondition(Nothing,
            ''' Parameters.Num_RatDecTerc) produces. Whichever of the two runs first creates the
            ''' stored condition, with its own constructor arguments, and the other returns that
            ''' one.
            ''' </summary>
            Public ReadOnly Property Num_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    ' Looked up by the bare constant, so a condition stored under an
                    ' alias-qualified key by AddJoinCondition is not found here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.Num_RatDecTerc)
                    Else
                        ' Created with Operand.Equal, and with the table name as its last
                        ' argument.
                        Join = New JoinCondition(ColumnNames.Num_RatDecTerc, Parameters.Num_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        ' Stored in the JoinParameter's dictionary, so the next lookup from any
                        ' wrapper over the same JoinParameter returns it.
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Empresa_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.Empresa_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.Empresa_RatDecTerc, Parameters.Empresa_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Obra_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.Obra_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.Obra_RatDecTerc, Parameters.Obra_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.NumCapRH_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.NumCapRH_RatDecTerc, Parameters.NumCapRH_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property DataFolha_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.DataFolha_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.DataFolha_RatDecTerc, Parameters.DataFolha_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoProcesso_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.TipoProcesso_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.TipoProcesso_RatDecTerc, Parameters.TipoProcesso_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property NumProc_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.NumProc_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.NumProc_RatDecTerc, Parameters.NumProc_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorProcesso_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.ValorProcesso_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.ValorProcesso_RatDecTerc, Parameters.ValorProcesso_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Porcentual_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.Porcentual_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.Porcentual_RatDecTerc, Parameters.Porcentual_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataPrevistaPgto_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.DataPrevistaPgto_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.DataPrevistaPgto_RatDecTerc, Parameters.DataPrevistaPgto_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.DataPgto_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.DataPgto_RatDecTerc, Parameters.DataPgto_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ChequeNominal_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.ChequeNominal_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.ChequeNominal_RatDecTerc, Parameters.ChequeNominal_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property CodTv_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTv_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.CodTv_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.CodTv_RatDecTerc, Parameters.CodTv_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property ValorTribInss_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribInss_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.ValorTribInss_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.ValorTribInss_RatDecTerc, Parameters.ValorTribInss_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribIrrf_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.ValorTribIrrf_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.ValorTribIrrf_RatDecTerc, Parameters.ValorTribIrrf_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTS_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribFGTS_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.ValorTribFGTS_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.ValorTribFGTS_RatDecTerc, Parameters.ValorTribFGTS_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property ValorFGTS_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorFGTS_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.ValorFGTS_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.ValorFGTS_RatDecTerc, Parameters.ValorFGTS_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property CodPesFav_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesFav_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.CodPesFav_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.CodPesFav_RatDecTerc, Parameters.CodPesFav_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            Public ReadOnly Property ValorDepFPAS_RatDecTerc() As JoinCondition
                Get
                    Dim Join As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorDepFPAS_RatDecTerc) Then
                        Join = _clause.JoinConditions.Item(ColumnNames.ValorDepFPAS_RatDecTerc)
                    Else
                        Join = New JoinCondition(ColumnNames.ValorDepFPAS_RatDecTerc, Parameters.ValorDepFPAS_RatDecTerc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioDecTerc")
                        _clause.AddJoinCondition(Join)
                    End If
                    Return Join
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter taken from the Joins list through JoinClause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' This cache belongs to one JoinClause object. JoinsProxy.Item builds a new JoinClause
        ''' on every lookup, so the cache lasts only as long as the caller keeps that object.
        ''' The JoinConditions dictionary still prevents duplicates across lookups.
        ''' </summary>
        Public ReadOnly Property Num_RatDecTerc() As JoinCondition
            Get
                ' The first read goes through the tear-off. Later reads on this same JoinClause
                ' return the cached condition.
                If _Num_RatDecTerc_J Is Nothing Then
                    _Num_RatDecTerc_J = TearOff.Num_RatDecTerc
                End If
                Return _Num_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property Empresa_RatDecTerc() As JoinCondition
            Get
                If _Empresa_RatDecTerc_J Is Nothing Then
                    _Empresa_RatDecTerc_J = TearOff.Empresa_RatDecTerc
                End If
                Return _Empresa_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property Obra_RatDecTerc() As JoinCondition
            Get
                If _Obra_RatDecTerc_J Is Nothing Then
                    _Obra_RatDecTerc_J = TearOff.Obra_RatDecTerc
                End If
                Return _Obra_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RatDecTerc() As JoinCondition
            Get
                If _NumCapRH_RatDecTerc_J Is Nothing Then
                    _NumCapRH_RatDecTerc_J = TearOff.NumCapRH_RatDecTerc
                End If
                Return _NumCapRH_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property DataFolha_RatDecTerc() As JoinCondition
            Get
                If _DataFolha_RatDecTerc_J Is Nothing Then
                    _DataFolha_RatDecTerc_J = TearOff.DataFolha_RatDecTerc
                End If
                Return _DataFolha_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property TipoProcesso_RatDecTerc() As JoinCondition
            Get
                If _TipoProcesso_RatDecTerc_J Is Nothing Then
                    _TipoProcesso_RatDecTerc_J = TearOff.TipoProcesso_RatDecTerc
                End If
                Return _TipoProcesso_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property NumProc_RatDecTerc() As JoinCondition
            Get
                If _NumProc_RatDecTerc_J Is Nothing Then
                    _NumProc_RatDecTerc_J = TearOff.NumProc_RatDecTerc
                End If
                Return _NumProc_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property ValorProcesso_RatDecTerc() As JoinCondition
            Get
                If _ValorProcesso_RatDecTerc_J Is Nothing Then
                    _ValorProcesso_RatDecTerc_J = TearOff.ValorProcesso_RatDecTerc
                End If
                Return _ValorProcesso_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property Porcentual_RatDecTerc() As JoinCondition
            Get
                If _Porcentual_RatDecTerc_J Is Nothing Then
                    _Porcentual_RatDecTerc_J = TearOff.Porcentual_RatDecTerc
                End If
                Return _Porcentual_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_RatDecTerc() As JoinCondition
            Get
                If _DataPrevistaPgto_RatDecTerc_J Is Nothing Then
                    _DataPrevistaPgto_RatDecTerc_J = TearOff.DataPrevistaPgto_RatDecTerc
                End If
                Return _DataPrevistaPgto_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property DataPgto_RatDecTerc() As JoinCondition
            Get
                If _DataPgto_RatDecTerc_J Is Nothing Then
                    _DataPgto_RatDecTerc_J = TearOff.DataPgto_RatDecTerc
                End If
                Return _DataPgto_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_RatDecTerc() As JoinCondition
            Get
                If _ChequeNominal_RatDecTerc_J Is Nothing Then
                    _ChequeNominal_RatDecTerc_J = TearOff.ChequeNominal_RatDecTerc
                End If
                Return _ChequeNominal_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property CodTv_RatDecTerc() As JoinCondition
            Get
                If _CodTv_RatDecTerc_J Is Nothing Then
                    _CodTv_RatDecTerc_J = TearOff.CodTv_RatDecTerc
                End If
                Return _CodTv_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property ValorTribInss_RatDecTerc() As JoinCondition
            Get
                If _ValorTribInss_RatDecTerc_J Is Nothing Then
                    _ValorTribInss_RatDecTerc_J = TearOff.ValorTribInss_RatDecTerc
                End If
                Return _ValorTribInss_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_RatDecTerc() As JoinCondition
            Get
                If _ValorTribIrrf_RatDecTerc_J Is Nothing Then
                    _ValorTribIrrf_RatDecTerc_J = TearOff.ValorTribIrrf_RatDecTerc
                End If
                Return _ValorTribIrrf_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTS_RatDecTerc() As JoinCondition
            Get
                If _ValorTribFGTS_RatDecTerc_J Is Nothing Then
                    _ValorTribFGTS_RatDecTerc_J = TearOff.ValorTribFGTS_RatDecTerc
                End If
                Return _ValorTribFGTS_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property ValorFGTS_RatDecTerc() As JoinCondition
            Get
                If _ValorFGTS_RatDecTerc_J Is Nothing Then
                    _ValorFGTS_RatDecTerc_J = TearOff.ValorFGTS_RatDecTerc
                End If
                Return _ValorFGTS_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property CodPesFav_RatDecTerc() As JoinCondition
            Get
                If _CodPesFav_RatDecTerc_J Is Nothing Then
                    _CodPesFav_RatDecTerc_J = TearOff.CodPesFav_RatDecTerc
                End If
                Return _CodPesFav_RatDecTerc_J
            End Get
        End Property

        Public ReadOnly Property ValorDepFPAS_RatDecTerc() As JoinCondition
            Get
                If _ValorDepFPAS_RatDecTerc_J Is Nothing Then
                    _ValorDepFPAS_RatDecTerc_J = TearOff.ValorDepFPAS_RatDecTerc
                End If
                Return _ValorDepFPAS_RatDecTerc_J
            End Get
        End Property

        ''' <summary>
        ''' Cleared by ClearJoinConditions together with the dictionary.
        ''' </summary>
        Private _Num_RatDecTerc_J As JoinCondition = Nothing
        Private _Empresa_RatDecTerc_J As JoinCondition = Nothing
        Private _Obra_RatDecTerc_J As JoinCondition = Nothing
        Private _NumCapRH_RatDecTerc_J As JoinCondition = Nothing
        Private _DataFolha_RatDecTerc_J As JoinCondition = Nothing
        Private _TipoProcesso_RatDecTerc_J As JoinCondition = Nothing
        Private _NumProc_RatDecTerc_J As JoinCondition = Nothing
        Private _ValorProcesso_RatDecTerc_J As JoinCondition = Nothing
        Private _Porcentual_RatDecTerc_J As JoinCondition = Nothing
        Private _DataPrevistaPgto_RatDecTerc_J As JoinCondition = Nothing
        Private _DataPgto_RatDecTerc_J As JoinCondition = Nothing
        Private _ChequeNominal_RatDecTerc_J As JoinCondition = Nothing
        Private _CodTv_RatDecTerc_J As JoinCondition = Nothing
        Private _ValorTribInss_RatDecTerc_J As JoinCondition = Nothing
        Private _ValorTribIrrf_RatDecTerc_J As JoinCondition = Nothing
        Private _ValorTribFGTS_RatDecTerc_J As JoinCondition = Nothing
        Private _ValorFGTS_RatDecTerc_J As JoinCondition = Nothing
        Private _CodPesFav_RatDecTerc_J As JoinCondition = Nothing
        Private _ValorDepFPAS_RatDecTerc_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter from the Joins list. Every condition and result column goes to it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created lazily by the TearOff property of this wrapper.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The list of joins registered on Query by the Joins property, indexed by joined alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so chained calls need a null
        ''' check. A new wrapper is built on every lookup. Shadows hides the base Item, so
        ''' indexing by alias yields the typed JoinClause.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias returns Nothing instead of
                ' reaching MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause on each lookup. Its per-column caches start empty, but the
                    ' dictionary inside the JoinParameter keeps earlier conditions.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing, and nothing is added to the list.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

End Class
